''' <summary>
''' Draws a chart of each phase's strength reduction factor (horizontal axis along the top) against
''' its maximum computed deflection in mm (vertical axis running down), and lets the user print or
''' close it. The Paint handler reads the shared FOS, MaxDispl and NrIterations arrays together with
''' FaseUlt, IFOS, MaxDispl0 and MaxDisplacement. It lays out every element from the current form
''' size, which is why Resize forces a repaint. Phase 1 is drawn as a red point, and later phases up
''' to phase 11 get a black connecting line and blue markers. Deactivating the form or pressing
''' Chiudi sets FormPrincipaleAcceso to "SI" and re-enables Principale, while Stampa repaints the
''' form on white with both buttons hidden before printing it.
''' </summary>
Public Class GraficoFsSpost

    Private Sub GraficoFsSpost_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub
    Private Sub GraficoFsSpost_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        FormPrincipaleAcceso = "SI"
        Principale.Enabled = True
    End Sub
    Private Sub GraficoFsSpost_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Principale.BringToFront()
        Principale.Select()
    End Sub
    Private Sub GraficoFsSpost_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim Xc, Wlar, Yc, Hali, Xpa As Integer
        Dim Hal As Single
        Dim Fs1, Fsi As Integer
        Dim SpostMax As Integer
        Dim SpostiMax As Single
        Dim Step1 As Single
        Dim hh, app, lu, FS4 As Single
        Dim FSmax, FSmin As Single
        Dim i, h, h0, app0 As Integer
        Dim F3, F3a As Single
        Dim Vet As Single
        Dim Yd, Ya, base As Integer
        Dim Parola As String
        Dim pp As Point = New Point
        Dim pa As Point = New Point
        Dim pm As Point = New Point
        Dim p As New Point
        'dimensionamento e POSIZIONAMENTO asse x
        Xc = CInt(Me.Width / 10)
        Wlar = CInt(Me.Width * 19 / 20)
        'dimensionamento e POSIZIONAMENTO asse y
        Yc = CInt(Me.Height / 18)
        Hali = CInt(Me.Height * 13 / 15)
        SpostiMax = (MaxDisplacement - MaxDispl0) * 1000
        ' Both buttons sit at the bottom right, just inside the axis frame, with Chiudi placed one
        ' button width plus a gap to the right of Stampa.
        Stampa.Top = CInt(Me.Height * 13 / 15 - Stampa.Height)
        Stampa.Left = CInt(Me.Width * 19 / 20 - Stampa.Width * 2.1)
        Chiudi.Top = Stampa.Top
        Chiudi.Left = Stampa.Left + Stampa.Width * 1.1
        ' h is the pixel width covering the whole FOS spread; 95% of base (lu below) holds the
        ' deflection scale.
        h = CInt(0.6 * (Wlar - Xc))
        base = CInt(0.8 * (Hali - Yc))
        FSmax = -10
        FSmin = 100000000
        ' The seeds -10 and 1e8 make the first phase replace both FSmax and FSmin.
        For ik = 1 To FaseUlt
            If FOS(ik) > FSmax Then
                FSmax = FOS(ik)
            End If
            If FOS(ik) < FSmin Then
                FSmin = FOS(ik)
            End If
        Next ik
        Hal = FSmax - FSmin
        ' One phase, or equal factors, leave no spread: 1 keeps the scale finite.
        If Hal = 0 Then Hal = 1
        pp.X = Xc
        pp.Y = Yc
        pa.X = Wlar
        pa.Y = Yc
        Call DisLineaBlu(e.Graphics, pp, pa, 1)
        pp.X = Wlar
        pp.Y = Yc
        pa.X = CInt((Wlar - Xc / 4))
        pa.Y = CInt(Yc / 2)
        Call DisLineaBlu(e.Graphics, pp, pa, 3)
        Parola = "Strenght Reduction Factors"
        pp.X = pp.X - 200
        pp.Y = CInt(1.25 * Yc)
        Call ScriviParola(e.Graphics, pp.X, pp.Y, Parola, 10)
        pp.X = Xc
        pp.Y = Yc
        pa.X = Xc
        pa.Y = Hali
        Call DisLineaBlu(e.Graphics, pp, pa, 1)
        pp.X = CInt(Xc * 3 / 4)
        pp.Y = CInt(Hali - Yc / 2)
        pa.X = Xc
        pa.Y = Hali
        Call DisLineaBlu(e.Graphics, pp, pa, 3)
        Parola = "Max Computed"
        pp.X = CInt(Xc * 1.25)
        Call ScriviParola(e.Graphics, pp.X, pp.Y - 15, Parola, 10)
        Parola = "Deflections"
        pp.X = CInt(Xc * 1.25)
        Call ScriviParola(e.Graphics, pp.X, pp.Y, Parola, 10)
        Parola = "(mm)"
        pp.Y = pp.Y + 15
        Call ScriviParola(e.Graphics, pp.X, pp.Y, Parola, 10)
        pp.X = CInt(Me.Width * 0.35)
        pp.Y = CInt(Me.Height - 65)
        Parola = "FEA Slope 2.0 - 2012 - © GalsaVan - Milano - Italy"
        Call ScriviParola(e.Graphics, pp.X, pp.Y, Parola, 10)

        Xpa = 20
        ' Ticks share the x mapping used by the curve: with FOS(1) 1.0, a spread of 0.5 and FOS
        ' 1.25, the tick lands at Xc + 20 + h/2.
        For ik = 1 To FaseUlt + 2
            If ik <= 11 Then
                If ik <= (FaseUlt + 1) Then
                    'Calcolo le coordinate dell'i-esimo punto e lo disegno
                    Fsi = CInt(Xpa + Xc + h / Hal * (FOS(ik) - FOS(1)))
                    pp.X = Fsi
                    pp.Y = Yc
                    pa.X = Fsi
                    pa.Y = CInt(Yc / 2 * (2 - 0.5))
                    Call DisLineaBlu(e.Graphics, pp, pa, 1)

                    'Scrivo il modulo del Factor Of Safety
                    If ik <= IFOS Then
                        ' CInt on FOS*1000 rounds to three decimals, e.g. 1.23456 gives 1235 and a
                        ' label of 1.235.
                        SpostMax = CInt(FOS(ik) * 1000)
                        FS4 = SpostMax / 1000
                        Parola = Str(FS4)
                        Fsi = Fsi - 10
                        Call ScriviParola(e.Graphics, CInt(Fsi - Xc / 5), CInt(Yc / 5), Parola, 8)
                    End If

                End If
            End If
        Next ik
        While Step1 / 2 > System.Math.Abs(MaxDispl(FaseUlt) - MaxDispl0)
            Step1 = Step1 / 2
        End While
        MaxDisplacement = MaxDisplacement
        Step1 = (Int((MaxDisplacement * Fs1)) / Fs1 + Fs1 / 10000)
        Step1 = MaxDisplacement * 1000
        Ya = 15

        SpostMax = MaxDispl(1) * 1000
        F3 = 1
        ' Loops until the scaled value reaches at least 1; a zero MaxDispl0 leaves F3 at 1. For
        ' example, 0.0004 m gives 0.4 mm, F3 becomes 10 and F3a becomes 4 (tenths of a mm).
        While MaxDispl0 <> 0 And Int(MaxDispl0 * 1000 * F3) = 0
            F3 = F3 * 10
        End While
        F3a = Int(MaxDispl0 * 1000 * F3)

        ' F3 only grows here, so it ends as a power of ten that makes both values at least one
        ' whole unit; Vet then rounds up by one unit, e.g. 12.3 mm with F3 10 gives 124, so the
        ' top of the scale is 12.4 mm.
        While Int(MaxDisplacement * 1000 * F3) = 0
            F3 = F3 * 10
        End While
        Vet = Int(MaxDisplacement * 1000 * F3) + 1 ' Arrotonda per eccesso al mm intero
        ' Both back in mm, e.g. F3a 4 with F3 10 gives 0.4.
        Vet = Vet / F3 : F3a = F3a / F3
        ' A deflection d in metres maps to y = Yc + Ya + (d - F3a/1000) / hh * lu, so F3a sits at
        ' the top of the scale and Vet at lu pixels below it.
        hh = (Vet - F3a) / 1000 ' Spostamento max in metri
        lu = CSng(0.95 * base) ' Base spostamenti in pixel
        app = lu / hh ' Conversione pixel/metri

        FS4 = F3a
        ' Left on a number uses its string form, so each label keeps only its first five
        ' characters.
        Parola = Microsoft.VisualBasic.Left(F3a, 5)
        h0 = Yc + Ya
        Call ScriviParola(e.Graphics, CInt((Xc / 2.5)), h0 - 10, Parola, 8)

        ' Draws eleven ticks lu/10 apart; tick i's label is written at the next tick, so together
        ' with the label above, the eleven labels run from F3a up to Vet.
        For i = 1 To 11
            pp.X = CInt(Xc * 7 / 8)
            pp.Y = h0
            pa.X = Xc
            pa.Y = h0
            Call DisLineaBlu(e.Graphics, pp, pa, 1)
            h0 = CInt(h0 + lu / 10)

            FS4 = F3a + (Vet - F3a) / 10 * i
            Parola = Microsoft.VisualBasic.Left(FS4, 5)
            If i <= 10 Then
                Call ScriviParola(e.Graphics, CInt(Xc / 2.5), h0 - 10, Parola, 8)
                If i = 1 Then
                    app0 = SpostMax
                End If
            End If
        Next i

        Yd = h0
        Ya = 15
        pp.X = Xpa + Xc
        ' With 0.4 mm to 12.4 mm on the scale, a phase-1 deflection of 6.4 mm falls halfway down
        ' lu.
        pp.Y = CInt(Yc + Ya + (MaxDispl(1) - F3a / 1000) / hh * lu)

        ' Joins phase 1 to each later phase in order, stopping at FaseUlt or phase 11, whichever
        ' comes first.
        For ik = 2 To 11
            If ik > FaseUlt Then
                Exit For
            End If
            pa.X = CInt(Xpa + Xc + h / Hal * (FOS(ik) - FOS(1)))
            pa.Y = CInt(Yc + Ya + (MaxDispl(ik) - (F3a / 1000)) / hh * lu)
            Call DisegnaLinea(e.Graphics, pp, pa, Color.Black, 1)
            pp.X = pa.X
            pp.Y = pa.Y
        Next ik

        For ik = 2 To 11
            If ik > FaseUlt Then
                Exit For
            End If
            Fsi = CInt(Xpa + Xc + h / Hal * (FOS(ik - 1) - FOS(1)))
            pm.X = Fsi
            If ik > 1 Then
                pa.X = CInt(Xpa + Xc + h / Hal * (FOS(ik) - FOS(1)))
                pa.Y = CInt(Yc + Ya + (MaxDispl(ik) - (F3a / 1000)) / hh * lu)
                ' Shifting by 5 centres the 10-pixel circle on the data point; the iteration count
                ' for the phase is written just below it.
                p.X = pa.X - 5
                p.Y = pa.Y - 5
                Call DisegnaPtoEllisse(e.Graphics, p, 10, 10, Color.Blue)
                Parola = "Iters= " & Str(NrIterations(ik))
                Call ScriviParola(e.Graphics, p.X, p.Y + 10, Parola, 8)
            End If
        Next ik

        ' Phase 1 is marked last, so its red circle is drawn over the line's starting end.
        pm.X = Xpa + Xc - 5
        pm.Y = CInt(Yc + Ya + (MaxDispl(1) - F3a / 1000) / hh * lu - 5)
        Call DisegnaPtoEllisse(e.Graphics, pm, 10, 10, Color.Red)

        Me.BringToFront()
    End Sub
    Private Sub GraficoFsSpost_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Refresh raises Paint, which recomputes the whole layout from the new size.
        Me.Refresh()
    End Sub

    Private Sub Chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chiudi.Click
        ' The form is only hidden, so Disposed and its restoring of Principale do not run on this
        ' path.
        Me.Visible = False
        FormPrincipaleAcceso = "SI"
        Principale.Enabled = True
    End Sub
    Private Sub GraficoFsSpost_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.BringToFront()
        OpzOut = "Fatto"
    End Sub
    Private Sub Stampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stampa.Click
        OpzOut = "STAMPAGRAF"
        ' The background is saved, painted white and later restored so the printed image comes out
        ' on white; the buttons are hidden so they stay off the printout, and both steps are
        ' undone whether or not the dialog returns OK.
        Dim coloresfondo As System.Drawing.Color = BackColor
        BackColor = Color.White
        Refresh()
        Stampa.Visible = False
        Chiudi.Visible = False
        Dim ris As DialogResult = PrintDialog1.ShowDialog()
        PrintForm1.PrinterSettings = Me.PrintDialog1.PrinterSettings
        If ris = DialogResult.OK Then PrintForm1.Print()
        OpzOut = "FATTO"
        BackColor = coloresfondo
        Refresh()
        Stampa.Visible = True
        Chiudi.Visible = True
    End Sub

End Class
