''' <summary>
''' Fills the layer-tab form Schede8, the earthquake form EaQuakeForm and the water-table form
''' GeoFalda from values held in shared module-level variables. ApriSchede opens the layer tabs. It
''' shows one tab button per layer, sets the two colours, calls Uniforma to reset all buttons, and
''' only then marks button 1. It sets SuoloNr to 1 before calling Scrolla, because Scrolla copies
''' the per-layer array entries at index SuoloNr into the text boxes. ScriviEaQuakeForm and
''' ScriviGEOForm each write their own form directly from the shared values.
''' </summary>
Module ModSchede
    ''' <summary>
    ''' Count of layer tab buttons to show: equals NrStrati from 1 to 7, and jumps to 9 once
    ''' NrStrati reaches 8.
    ''' </summary>
    Public NumeroSchedeVisibili As Integer
    Public NumeroSchede As Integer
    Public Scheda0 As Integer
    ''' <summary>
    ''' Index into the per-layer arrays (Gamat, Phi, EY and the others) that Scrolla displays;
    ''' ApriSchede resets it to 1.
    ''' </summary>
    Public SuoloNr As Integer
    Public StringaSoil As String
    ''' <summary>
    ''' ColSegnato paints the selected tab button; ColSfondo paints the form and the unselected
    ''' buttons.
    ''' </summary>
    Public ColSegnato As Color
    Public ColSfondo As Color
    Public Sub ApriSchede()
        ' Zero layers is treated as one, so button 1 and index 1 in Scrolla always have a layer to
        ' show.
        If NrStrati = 0 Then
            NrStrati = 1
        End If
        ' Buttons 2 to 8 are hidden first so a smaller layer count does not leave buttons from an
        ' earlier, larger count visible.
        Schede8.ToolStripButton2.Visible = False
        Schede8.ToolStripButton3.Visible = False
        Schede8.ToolStripButton4.Visible = False
        Schede8.ToolStripButton5.Visible = False
        Schede8.ToolStripButton6.Visible = False
        Schede8.ToolStripButton7.Visible = False
        Schede8.ToolStripButton8.Visible = False
        Scheda0 = 0
        ' For example, NrStrati 5 gives 5 visible buttons (1 to 5), and NrStrati 12 gives 9.
        If NrStrati < 8 Then

            NumeroSchedeVisibili = NrStrati
        End If

        If NrStrati >= 8 Then
            NumeroSchedeVisibili = 9
        End If

        If NumeroSchedeVisibili >= 2 Then
            Schede8.ToolStripButton2.Visible = True
        End If
        If NumeroSchedeVisibili >= 3 Then
            Schede8.ToolStripButton3.Visible = True
        End If
        If NumeroSchedeVisibili >= 4 Then
            Schede8.ToolStripButton4.Visible = True
        End If
        If NumeroSchedeVisibili >= 5 Then
            Schede8.ToolStripButton5.Visible = True
        End If
        If NumeroSchedeVisibili >= 6 Then
            Schede8.ToolStripButton6.Visible = True
        End If
        If NumeroSchedeVisibili >= 7 Then
            Schede8.ToolStripButton7.Visible = True
        End If
        If NumeroSchedeVisibili >= 8 Then
            Schede8.ToolStripButton8.Visible = True
        End If
        ' The integer count can only pass 8.5 when it is 9, so button 9 appears only for eight or
        ' more layers.
        If NumeroSchedeVisibili >= 8.5 Then
            Schede8.ToolStripButton9.Visible = True
        End If
        ' The colours must be set before Uniforma, which paints buttons 1 to 8 with ColSfondo;
        ' button 1 is then recoloured as the current tab.
        ColSfondo = Color.LightYellow
        ColSegnato = Color.Orange
        Uniforma()
        Schede8.ToolStripButton1.BackColor = ColSegnato
        Schede8.BackColor = ColSfondo
        Schede8.Refresh()

        SuoloNr = 1
        Scrolla()
        If CriteriGEO = "MULTIPLO" Then
            ' A zero slope gamma or slope height is replaced with 20 or 10 before being shown.
            If GammaPendioHB = 0 Then
                GammaPendioHB = 20
            End If
            If AltezzaPendioHB = 0 Then
                AltezzaPendioHB = 10
            End If
            Schede8.TextGamaHB.Text = Str(GammaPendioHB)
            Schede8.TextHHB.Text = Str(AltezzaPendioHB)
        End If
        ' The submergence controls are re-enabled each time, then disabled and cleared again when
        ' there is no water table.
        Schede8.SubmergenceChck.Enabled = True
        Schede8.Label2.Enabled = True
        Schede8.GamaSatText.Enabled = True
        If TipologiaFalda = 0 Or Falda = "N" Then
            Schede8.SubmergenceChck.Checked = False
            Schede8.SubmergenceChck.Enabled = False
            Schede8.Label2.Enabled = False
            Schede8.GamaSatText.Text = ""
            Schede8.GamaSatText.Enabled = False
        End If

    End Sub
    Public Sub ScriviEaQuakeForm()
        Dim colInput As New Color
        Dim stringa As String
        ' This light green marks the chosen direction button and the opposite button returns to
        ' its visual-style colour. A negative value selects Sx or Basso; zero or positive selects
        ' Dx or Alto.
        colInput = Color.FromArgb(255, 192, 255, 192)
        stringa = Str(EaQuakeAccH)
        EaQuakeForm.AsuGHorText.Text = stringa
        stringa = Str(EaQuakeAccV)
        EaQuakeForm.AsuGVertText.Text = stringa
        If EaQuakeVERSOH < 0 Then
            EaQuakeForm.VersoSx.BackColor = colInput
            EaQuakeForm.VersoDx.UseVisualStyleBackColor = True
        End If
        If EaQuakeVERSOH >= 0 Then
            EaQuakeForm.VersoDx.BackColor = colInput
            EaQuakeForm.VersoSx.UseVisualStyleBackColor = True
        End If
        If EaQuakeVERSOV < 0 Then
            EaQuakeForm.VersoBasso.BackColor = colInput
            EaQuakeForm.VersoAlto.UseVisualStyleBackColor = True
        End If
        If EaQuakeVERSOV >= 0 Then
            EaQuakeForm.VersoAlto.BackColor = colInput
            EaQuakeForm.VersoBasso.UseVisualStyleBackColor = True
        End If
        stringa = ""
        ' A bottom elevation at or above 1E12 leaves the box blank, as does a top elevation of
        ' zero.
        If EaQuakeBot < 1000000000000.0F Then stringa = Str(EaQuakeBot)
        EaQuakeForm.ElevBottomText.Text = stringa
        stringa = ""
        If EaQuakeTop <> 0 Then stringa = Str(EaQuakeTop)
        EaQuakeForm.ElevTopText.Text = stringa
        ' A zero value shows the default "1.00" (bottom) or "1.20" (top). Otherwise "#.##" drops a
        ' leading zero, so 0.75 is shown as ".75".
        stringa = "1.00"
        If EaQuakeStBot <> 0 Then stringa = Format(EaQuakeStBot, "#.##")
        EaQuakeForm.STBottomText.Text = stringa
        stringa = "1.20"
        If EaQuakeStTop <> 0 Then stringa = Format(EaQuakeStTop, "#.##")
        EaQuakeForm.STTopText.Text = stringa
    End Sub
    Public Sub ScriviGEOForm()
        GeoFalda.NrSuoliText.Text = Str(NrStrati)
        ' The ElseIf branch runs whenever this test fails, because TipologiaFalda is then 0. For
        ' example, Falda "N" with type 0 gives NoGWT and height 160.
        If Falda = "Y" Or TipologiaFalda <> 0 Then
            GeoFalda.SiGWT.Checked = True
            GeoFalda.Height = 760
        ElseIf Falda = "N" Or TipologiaFalda = 0 Then
            GeoFalda.NoGWT.Checked = True
            GeoFalda.Height = 160
        End If
        ' If no combination matches, none of the four radio buttons is changed.
        If Falda = "N" And FAGE = "T/E" And FRESIS = "T/E" Then
            GeoFalda.RadioButton1.Checked = True
        ElseIf Falda = "Y" And FAGE = "T" And FRESIS = "E" And TipologiaFalda = 1 Then
            GeoFalda.RadioButton2.Checked = True
        ElseIf Falda = "Y" And FAGE = "T" And FRESIS = "E" And TipologiaFalda = 2 Then
            GeoFalda.RadioButton3.Checked = True
        ElseIf Falda = "Y" And FAGE = "E" And FRESIS = "E" Then
            GeoFalda.RadioButton4.Checked = True
        End If
    End Sub
    Public Sub Scrolla()
        Dim i As Integer
        i = SuoloNr
        Criterio1 = Criterion(i)
        ' A layer whose seven properties add up to zero is treated as empty: its boxes are cleared
        ' and its colour defaults to Cyan.
        If Gamat(i) + Gama1(i) + Phi(i) + Psi(i) + Coe(i) + Mu(i) + EY(i) = 0 Then
            Schede8.GamaSatText.Text = ""
            Schede8.GamatText.Text = ""
            Schede8.PhiText.Text = ""
            Schede8.PsiText.Text = ""
            Schede8.CoeText.Text = ""
            Schede8.NuText.Text = ""
            Schede8.EYoungText.Text = ""
            Schede8.ColoreComboBox.Text = "Cyan"
            Schede8.StressChck.Checked = False
            Schede8.SubmergenceChck.Checked = False
        Else
            ' With SubmergedSoil -1, the water unit weight is added; for example, Gama1 10 and
            ' GamaW 9.81 show 19.81.
            If SubmergedSoil(i) = 0 Then Schede8.GamaSatText.Text = Str(Gama1(i))
            If SubmergedSoil(i) = -1 Then Schede8.GamaSatText.Text = Str(Gama1(i) + GamaW)
            Schede8.GamatText.Text = Str(Gamat(i))
            ' The Mohr-Coulomb branch also fills the Hoek-Brown boxes, so switching tabs shows the
            ' stored values.
            If Criterio1 = "MOHR-COULOMB" Then
                Schede8.TabCriterion.SelectTab(0)
                Schede8.PhiText.Text = Str(Phi(i))
                Schede8.PsiText.Text = Str(Psi(i))
                Schede8.CoeText.Text = Str(Coe(i))
                Schede8.NuText.Text = Str(Mu(i))
                ' Stored moduli are shown divided by 1000; for example, EY 20000 shows 20.
                Schede8.EYoungText.Text = Str(EY(i) / 1000)
                Schede8.GSIText.Text = Str(GSIHB(i))
                Schede8.DText.Text = Str(DHB(i))
                Schede8.Mitext.Text = Str(miHB(i))
                Schede8.SciText.Text = Str(ComprHB(i) / 1000)
                Schede8.EYHBText.Text = Str(EY(i) / 1000)
            End If
            If Criterio1 = "HOEK-BROWN" Then

                Schede8.GroupBoxHB.Visible = True
                Schede8.TabCriterion.SelectTab(1)
                Schede8.GSIText.Text = Str(GSIHB(i))
                Schede8.DText.Text = Str(DHB(i))
                Schede8.Mitext.Text = Str(miHB(i))
                Schede8.SciText.Text = Str(ComprHB(i) / 1000)
                Schede8.EYHBText.Text = Str(EY(i) / 1000)
            End If
            Schede8.ColoreComboBox.Text = ColElem(i)

            ' Together with the next test, the box stays checked only for -1 or -20; any other
            ' negative, such as -5, is unchecked again.
            If MostraSTR(i) < 0 Then Schede8.StressChck.Checked = True

            If MostraSTR(i) <> -1 And MostraSTR(i) <> -20 Then Schede8.StressChck.Checked = False
            If SubmergedSoil(i) = -1 Then Schede8.SubmergenceChck.Checked = True
            If SubmergedSoil(i) <> -1 Then Schede8.SubmergenceChck.Checked = False

            ' With no water table, the submergence box is forced off whatever SubmergedSoil holds.
            If TipologiaFalda = 0 Then Schede8.SubmergenceChck.Checked = False
            Schede8.ColoreComboBox.Text = ColElem(SuoloNr)
        End If
    End Sub
    Public Sub Uniforma()
        ' Clears the checked state and colour of buttons 1 to 8 only; button 9 is not touched
        ' here.
        Schede8.ToolStripButton1.Checked = False
        Schede8.ToolStripButton2.Checked = False
        Schede8.ToolStripButton3.Checked = False
        Schede8.ToolStripButton4.Checked = False
        Schede8.ToolStripButton5.Checked = False
        Schede8.ToolStripButton6.Checked = False
        Schede8.ToolStripButton7.Checked = False
        Schede8.ToolStripButton8.Checked = False
        Schede8.ToolStripButton1.BackColor = ColSfondo
        Schede8.ToolStripButton2.BackColor = ColSfondo
        Schede8.ToolStripButton3.BackColor = ColSfondo
        Schede8.ToolStripButton4.BackColor = ColSfondo
        Schede8.ToolStripButton5.BackColor = ColSfondo
        Schede8.ToolStripButton6.BackColor = ColSfondo
        Schede8.ToolStripButton7.BackColor = ColSfondo
        Schede8.ToolStripButton8.BackColor = ColSfondo
    End Sub


End Module
