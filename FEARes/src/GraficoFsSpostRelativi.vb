''' <summary>
''' Draws a chart of each phase's maximum displacement relative to the first phase against that
''' phase's strength reduction factor, using module-level arrays FOS, MaxDispl and NrIterations, the
''' phase count FaseUlt and the bounds MaxDispl0 and MaxDisplacement. Every position is derived from
''' the current form size inside Paint, and Resize forces a repaint so the chart rescales.
''' Deactivate and Chiudi set FormPrincipaleAcceso to "SI" and re-enable Principale, while Disposed
''' brings Principale forward. Stampa repaints the form on white with the buttons hidden, prints it
''' through PrintForm1 after the print dialog, then restores the colour and buttons.
''' </summary>
Public Class GraficoFsSpostRelativi
    Private Sub GraficoFsSpostRelativi_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FormPrincipaleAcceso = "SI"
        Principale.Enabled = True
    End Sub

    Private Sub GraficoFsSpostRelativi_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Principale.BringToFront()
        Principale.Select()
    End Sub

    Private Sub GraficoFsSpostRelativi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BringToFront()
        OpzOut = "Fatto"
    End Sub

    Private Sub GraficoFsSpostRelativi_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim Xlim, Ylim As Integer
        Dim Dimx, Dimy As Integer
        Dim CoordX As Integer
        Dim DeltaX, DeltaY As Integer
        Dim DeltaVX, DeltaVY As Single
        Dim DeltaYScala As Single
        Dim FosIniz, FosFin As Single
        Dim Perc As Single
        Dim k As Integer
        Dim Appo1, Appo2 As Integer
        Dim PosY As Integer
        Dim Decalage As Integer
        Dim Cifre As Integer
        Dim NumIniz As Integer
        Dim Messaggio As String
        Dim startingPoint As New Point
        Dim EndingPoint As New Point
        Dim HalfPoint As New Point
        Dim PuntoCerchio As New Point
        Dim ImportoStr As String
        Dim Num As Integer
        Dim Limite, LimiteUlt As Single
        Dim DimChary As Single
        Dim ImportoMax As Single
        Dim DeltaSpost As Single
        Dim FattGr As Single

        ' Plot margins scale with the window: an 800 x 600 form gives Xlim 80, Dimx 760, Ylim 33
        ' and Dimy 520.
        Xlim = Me.Width / 10
        Dimx = Me.Width * 19 / 20
        Ylim = Me.Height / 18
        Dimy = Me.Height * 13 / 15

        ImportoMax = (MaxDisplacement - MaxDispl0) * 1000

        'Gestione pulsanti
        Stampa.Top = Me.Height * 13 / 15 - Stampa.Height
        ' With these offsets Chiudi's right edge lands exactly on Dimx, with a gap of one tenth of
        ' a button width between the two buttons.
        Stampa.Left = Me.Width * 19 / 20 - Stampa.Width * 2.1
        Chiudi.Top = Stampa.Top
        Chiudi.Left = Stampa.Left + Stampa.Width * 1.1

        ' Data fills 60% of the horizontal axis and 80% of the vertical one, for example 0.6 *
        ' (760 - 80) = 408 pixels.
        DeltaX = 0.6 * (Dimx - Xlim)
        DeltaY = 0.8 * (Dimy - Ylim)

        ' Sentinels for a max/min scan over phases 1 to FaseUlt; only their difference is used,
        ' while points are still placed by offset from FOS(1).
        FosFin = -10
        FosIniz = 100000000
        For k = 1 To FaseUlt
            If FOS(k) > FosFin Then
                FosFin = FOS(k)
            End If
            If FOS(k) < FosIniz Then
                FosIniz = FOS(k)
            End If
        Next k
        DeltaVX = FosFin - FosIniz
        ' One phase, or equal factors, leave no spread: 1 keeps the scale finite.
        If DeltaVX = 0 Then DeltaVX = 1

        'Traccio Assi
        startingPoint.X = Xlim
        startingPoint.Y = Ylim
        EndingPoint.X = Dimx
        EndingPoint.Y = Ylim
        ' The X axis runs along the top at Ylim and the Y axis runs downward from it; each
        ' arrowhead is a short width-3 segment at the axis end.
        DisLineaBlu(e.Graphics, startingPoint, EndingPoint, 1)     'Asse X
        startingPoint.X = Dimx
        startingPoint.Y = Ylim
        EndingPoint.X = Dimx - Xlim / 4
        EndingPoint.Y = Ylim / 2
        DisLineaBlu(e.Graphics, startingPoint, EndingPoint, 3)

        Messaggio = "Strenght Reduction Factors"
        startingPoint.X = startingPoint.X - 200
        startingPoint.Y = 1.25 * Ylim
        ScriviParola(e.Graphics, startingPoint.X, startingPoint.Y, Messaggio, 10)

        startingPoint.X = Xlim
        startingPoint.Y = Ylim
        EndingPoint.X = Xlim
        EndingPoint.Y = Dimy
        DisLineaBlu(e.Graphics, startingPoint, EndingPoint, 1)     'Asse Y
        startingPoint.X = Xlim * 3 / 4
        startingPoint.Y = Dimy - Ylim / 2
        EndingPoint.X = Xlim
        EndingPoint.Y = Dimy
        DisLineaBlu(e.Graphics, startingPoint, EndingPoint, 3)

        Messaggio = "Max Computed"
        startingPoint.X = Xlim * 1.25
        ScriviParola(e.Graphics, startingPoint.X, startingPoint.Y - 15, Messaggio, 10)

        Messaggio = "Settlements related"
        startingPoint.X = Xlim * 1.25
        ScriviParola(e.Graphics, startingPoint.X, startingPoint.Y, Messaggio, 10)
        Messaggio = "to the 'First' SFR"
        startingPoint.Y = startingPoint.Y + 15
        ScriviParola(e.Graphics, startingPoint.X, startingPoint.Y, Messaggio, 10)
        Messaggio = "(mm)"
        startingPoint.Y = startingPoint.Y + 15
        ScriviParola(e.Graphics, startingPoint.X, startingPoint.Y, Messaggio, 10)


        startingPoint.X = Me.Width * 0.35
        startingPoint.Y = Me.Height - 65
        Messaggio = "FEA Slope 2.0 - 2012 - © Example Geo Lab - Example City - Italy"
        ScriviParola(e.Graphics, startingPoint.X, startingPoint.Y, Messaggio, 10)

        '****SCALA VALORI X
        Appo1 = 20
        ' One tick per phase, capped at 11; a value label is written only for phases up to IFOS.
        For k = 1 To FaseUlt + 2
            If k <= 11 Then
                If k <= FaseUlt + 1 Then
                    CoordX = Appo1 + Xlim + DeltaX / DeltaVX * (FOS(k) - FOS(1))
                    startingPoint.X = CoordX
                    startingPoint.Y = Ylim
                    EndingPoint.X = CoordX
                    EndingPoint.Y = Ylim / 2 * 1.5
                    DisLineaBlu(e.Graphics, startingPoint, EndingPoint, 1)

                    If k <= IFOS Then
                        ' Rounds to three decimals through an Integer, so 1.23456 becomes 1235 and
                        ' then 1.235.
                        Num = FOS(k) * 1000
                        Perc = Num / 1000
                        Messaggio = Str(Perc)
                        CoordX = CoordX - 10
                        ScriviParola(e.Graphics, CoordX - Xlim / 5, Ylim / 5, Messaggio, 8)
                    End If
                End If
            End If
        Next k

        'Definizione LimiteValori per la scala delle y
        Do
            Perc = DimChary
            If Perc / 2 > Math.Abs(MaxDispl(FaseUlt) - MaxDispl0) Then
                DimChary = DimChary / 2
            Else
                Exit Do
            End If
        Loop
        MaxDisplacement = MaxDisplacement


        DimChary = Int(MaxDisplacement * Cifre) / Cifre + Cifre / 10000
        DimChary = MaxDisplacement * 1000

        Decalage = 15 'Appoggio per decalage scala y
        Num = MaxDispl(1) * 1000
        FattGr = 1
        ' FattGr grows tenfold until the first-phase value in thousandths is at least 1 in
        ' magnitude; a zero MaxDispl0 leaves it at 1. Example: 0.0004 gives 0.4, then FattGr 10
        ' gives Limite 4.
        Do
            Perc = Int(MaxDispl0 * 1000 * FattGr)
            If Perc = 0 And MaxDispl0 <> 0 Then
                FattGr = FattGr * 10
            Else
                Exit Do
            End If
        Loop
        Limite = Perc

        ' Continues with the FattGr left by the loop above, so both limits share one scale; the +
        ' 1 below rounds the upper limit up by one unit at that scale, so 0.012 gives 120, then
        ' 121.
        Do
            Perc = Int(MaxDisplacement * 1000 * FattGr)
            If Perc = 0 Then
                FattGr = FattGr * 10
            Else
                Exit Do
            End If
        Loop
        LimiteUlt = Perc + 1
        ' Both back in thousandths: 0.4 and 12.1 in the example.
        Limite = Limite / FattGr : LimiteUlt = LimiteUlt / FattGr

        ' Example: (12.1 - 0.4) / 1000 = 0.0117. This span fills 95% of DeltaY.
        DeltaSpost = (LimiteUlt - Limite) / 1000
        DeltaYScala = 0.95 * DeltaY
        DeltaVY = DeltaYScala / DeltaSpost
        Perc = Limite

        ImportoStr = "0.00"
        'Scrivo Valori per definire la scala y
        PosY = Ylim + Decalage
        ScriviParola(e.Graphics, Xlim / 2.5, PosY - 10, ImportoStr, 8)

        ' Eleven ticks are drawn at steps of DeltaYScala / 10; each label is written after PosY
        ' advances, so labels 0 to span sit on ticks 1 to 11, and k = 11 draws only the last tick.
        For k = 1 To 11
            startingPoint.X = Xlim * 0.875
            startingPoint.Y = PosY
            EndingPoint.X = Xlim
            EndingPoint.Y = PosY
            DisLineaBlu(e.Graphics, startingPoint, EndingPoint, 1)
            PosY = PosY + DeltaYScala / 10
            Perc = Limite + (LimiteUlt - Limite) / 10 * k
            ' The label is the cumulative step, k tenths of the span, truncated to five characters
            ' of text: with span 11.7, k = 1 gives "1.17".
            ImportoStr = Microsoft.VisualBasic.Left(Perc - Limite, 5)
            If k <= 10 Then
                ScriviParola(e.Graphics, Xlim / 2.5, PosY - 10, ImportoStr, 8)
                If k = 1 Then
                    NumIniz = Num
                End If
            End If
        Next k

        'Scrittura valori
        Appo2 = PosY
        Decalage = 15
        ' The polyline starts at the first phase's point, which has zero offset on both axes, and
        ' joins each later phase in turn.
        startingPoint.X = Appo1 + Xlim
        startingPoint.Y = Decalage + Ylim
        For k = 2 To 11
            ' At most 11 phases are plotted; fewer phases end the loop early.
            If k > FaseUlt Then
                Exit For
            End If
            'Gestione valori "REALI"
            EndingPoint.X = Appo1 + Xlim + DeltaX / DeltaVX * (FOS(k) - FOS(1))
            ' Uses the same scale as the ticks, so a difference equal to DeltaSpost lands on the
            ' last tick: with DeltaSpost 0.0117, a difference of 0.00585 falls at mid-scale.
            EndingPoint.Y = Ylim + Decalage + (MaxDispl(k) - MaxDispl(1)) / DeltaSpost * DeltaYScala
            DisegnaLinea(e.Graphics, startingPoint, EndingPoint, Color.Black, 1)
            startingPoint.X = EndingPoint.X
            startingPoint.Y = EndingPoint.Y
        Next k

        For k = 2 To 11
            If k > FaseUlt Then
                Exit For
            End If
            'Gestione "ProveLocali"
            CoordX = Appo1 + Xlim + DeltaX / DeltaVX * (FOS(k - 1) - FOS(1))
            HalfPoint.X = CoordX
            If k > 1 Then
                EndingPoint.X = Appo1 + Xlim + DeltaX / DeltaVX * (FOS(k) - FOS(1))
                EndingPoint.Y = Ylim + Decalage + (MaxDispl(k) - MaxDispl(1)) / DeltaSpost * DeltaYScala
                ' The -5 offset centres the 10 x 10 circle on the data point, and the iteration
                ' count is written just below it.
                PuntoCerchio.X = EndingPoint.X - 5
                PuntoCerchio.Y = EndingPoint.Y - 5
                DisegnaPtoEllisse(e.Graphics, PuntoCerchio, 10, 10, Color.Blue)
                'cerchiolino
                ImportoStr = "Iters= " + Str(NrIterations(k))
                ScriviParola(e.Graphics, PuntoCerchio.X, PuntoCerchio.Y + 10, ImportoStr, 8)
            End If
        Next k


        ' The red dot marks the first phase's point, centred with the same -5 offset.
        HalfPoint.X = (Appo1 + Xlim - 5)
        HalfPoint.Y = Decalage + Ylim - 5
        DisegnaPtoEllisse(e.Graphics, HalfPoint, 10, 10, Color.Red)
        'Pallino rosso

        Me.BringToFront()
    End Sub

    Private Sub GraficoFsSpostRelativi_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout depends on the current size, so the whole form is repainted on every resize.
        Me.Refresh()
    End Sub

    Private Sub Chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chiudi.Click
        ' Hides the form rather than closing it, so the Disposed handler does not run here.
        Me.Visible = False
        FormPrincipaleAcceso = "SI"
        Principale.Enabled = True
    End Sub

    Private Sub Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stampa.Click
        OpzOut = "STAMPAGRAF"
        Dim ColSfondo As Color

        'Gestione colori
        ColSfondo = BackColor
        BackColor = Color.White

        Me.Refresh()
        Stampa.Visible = False
        Chiudi.Visible = False

        If PrintDialog1.ShowDialog() = DialogResult.OK Then

            PrintForm1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintForm1.Print()
        End If

        ' Restores the flag, the original background and the buttons whether or not printing went
        ' ahead.
        OpzOut = "FATTO"
        BackColor = ColSfondo
        Me.Refresh()
        Stampa.Visible = True
        Chiudi.Visible = True

    End Sub

End Class
