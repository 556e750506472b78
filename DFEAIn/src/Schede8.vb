''' <summary>
''' Edits per-layer soil properties held in shared arrays indexed by soil number. A strip of eight
''' layer buttons shows a window of layers starting at Scheda0 + 1, and two arrow buttons shift that
''' window. Clicking a layer button sets SuoloNr, and OK then writes the entered weights, strength
''' parameters, color and flags into the arrays at that index. The active criterion tab sets
''' Criterio1, which OK reads to pick the parameter set. For Hoek-Brown, HOEKBROWNCrit derives an
''' equivalent friction angle, cohesion and modulus, which are stored in the same arrays as
''' Mohr-Coulomb values.
''' </summary>
Public Class Schede8

    Private Sub Schede8_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs each time the form regains focus, in addition to the call made from Load.
        ApriSchede()
    End Sub

    Private Sub Schede8_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim I As Integer
        ' A zero layer count is treated as one, so the loop below and the button window have at
        ' least one layer.
        If NrStrati = 0 Then NrStrati = 1
        CriteriGEO = "UNICO"
        ' CriteriGEO becomes MULTIPLO as soon as any two adjacent layers differ, e.g. Criterion(1)
        ' MOHR-COULOMB and Criterion(2) HOEK-BROWN. Layer 1 has no predecessor, so comparisons
        ' start at I = 2.
        For I = 1 To NrStrati
            If (I <> 1) Then
                If (Criterion(I) <> Criterion(I - 1)) Then CriteriGEO = "MULTIPLO"
            End If
        Next

        ' The Hoek-Brown group starts visible and is hidden only when every layer shares one
        ' criterion.
        GroupBoxHB.Visible = True
        If (CriteriGEO = "UNICO") Then GroupBoxHB.Visible = False
        ApriSchede()
        ' Scheda0 is the offset of the first visible layer button, so the window starts at layer
        ' 1.
        Scheda0 = 0

    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click


        ' The eight layer buttons each follow the same steps: Uniforma, highlight the clicked
        ' button, set SuoloNr to its window position plus Scheda0, label it and call Scrolla. Str
        ' pads a positive number with a leading space, so with Scheda0 = 2 this button gives
        ' SuoloNr 3 and the label reads "SOIL TYPE  3".
        Uniforma()
        ToolStripButton1.BackColor = ColSegnato
        SuoloNr = Scheda0 + 1
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()

    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Uniforma()
        ToolStripButton2.BackColor = ColSegnato
        SuoloNr = Scheda0 + 2
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Uniforma()
        ToolStripButton3.BackColor = ColSegnato
        SuoloNr = Scheda0 + 3
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Uniforma()
        ToolStripButton4.BackColor = ColSegnato
        SuoloNr = Scheda0 + 4
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Uniforma()
        ToolStripButton5.BackColor = ColSegnato
        SuoloNr = Scheda0 + 5
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Uniforma()
        ToolStripButton6.BackColor = ColSegnato
        SuoloNr = Scheda0 + 6
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Uniforma()
        ToolStripButton7.BackColor = ColSegnato
        SuoloNr = Scheda0 + 7
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Uniforma()
        ToolStripButton8.BackColor = ColSegnato
        SuoloNr = Scheda0 + 8
        StringaSoil = "SOIL TYPE " + Str(SuoloNr)
        LayerLabel.Text = StringaSoil
        Scrolla()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click

        ' NumeroSchede moves without any bound, while Scheda0 is clamped below.
        NumeroSchede = NumeroSchede + 1
        Scheda0 = Scheda0 + 1
        ' Keeps the last button on layer NrStrati: NrStrati = 10 caps Scheda0 at 2, showing layers
        ' 3 to 10. With eight or fewer layers the cap is 0.
        If (Scheda0 > NrStrati - 8) Then Scheda0 = Math.Max(NrStrati - 8, 0)
        ToolStripButton0.Text = "<<<"
        ToolStripButton1.Text = "/ Layer " + Str(Scheda0 + 1) + " /"
        ToolStripButton2.Text = "/ Layer " + Str(Scheda0 + 2) + " /"
        ToolStripButton3.Text = "/ Layer " + Str(Scheda0 + 3) + " /"
        ToolStripButton4.Text = "/ Layer " + Str(Scheda0 + 4) + " /"
        ToolStripButton5.Text = "/ Layer " + Str(Scheda0 + 5) + " /"
        ToolStripButton6.Text = "/ Layer " + Str(Scheda0 + 6) + " /"
        ToolStripButton7.Text = "/ Layer " + Str(Scheda0 + 7) + " /"
        ToolStripButton8.Text = "/ Layer " + Str(Scheda0 + 8) + " /"
        ' Highlights are cleared because the selected layer may now sit under another button or
        ' off the strip.
        ToolStripButton1.BackColor = ColSfondo
        ToolStripButton2.BackColor = ColSfondo
        ToolStripButton3.BackColor = ColSfondo
        ToolStripButton4.BackColor = ColSfondo
        ToolStripButton5.BackColor = ColSfondo
        ToolStripButton6.BackColor = ColSfondo
        ToolStripButton7.BackColor = ColSfondo
        ToolStripButton8.BackColor = ColSfondo
    End Sub

    Private Sub ToolStripButton0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton0.Click

        NumeroSchede = NumeroSchede - 1
        Scheda0 = Scheda0 - 1
        ' At the start of the list the back button's caption changes to an arrow; forward
        ' scrolling sets it back to "<<<".
        If (Scheda0 <= 0) Then
            Scheda0 = 0
            ToolStripButton0.Text = "--->"
        End If
        ToolStripButton1.Text = "/ Layer " + Str(Scheda0 + 1) + " /"
        ToolStripButton2.Text = "/ Layer " + Str(Scheda0 + 2) + " /"
        ToolStripButton3.Text = "/ Layer " + Str(Scheda0 + 3) + " /"
        ToolStripButton4.Text = "/ Layer " + Str(Scheda0 + 4) + " /"
        ToolStripButton5.Text = "/ Layer " + Str(Scheda0 + 5) + " /"
        ToolStripButton6.Text = "/ Layer " + Str(Scheda0 + 6) + " /"
        ToolStripButton7.Text = "/ Layer " + Str(Scheda0 + 7) + " /"
        ToolStripButton8.Text = "/ Layer " + Str(Scheda0 + 8) + " /"
        ToolStripButton1.BackColor = ColSfondo
        ToolStripButton2.BackColor = ColSfondo
        ToolStripButton3.BackColor = ColSfondo
        ToolStripButton4.BackColor = ColSfondo
        ToolStripButton5.BackColor = ColSfondo
        ToolStripButton6.BackColor = ColSfondo
        ToolStripButton7.BackColor = ColSfondo
        ToolStripButton8.BackColor = ColSfondo
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        ' Hides instead of closing, so the form instance and its control values remain; FEAInput
        ' is refreshed so it can redraw with the edited data.
        Me.Visible = False
        My.Forms.FEAInput.Refresh()
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ' Calls Scrolla without changing SuoloNr, the same call that follows a layer selection.
        Scrolla()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Values are stored at SuoloNr, the last selected layer. Flags use -1 for checked, the
        ' numeric value of True in VB.
        SubmergedSoil(SuoloNr) = 0
        If (SubmergenceChck.Checked = True) Then SubmergedSoil(SuoloNr) = -1
        Gamat(SuoloNr) = Val(GamatText.Text)
        Gama1(SuoloNr) = Val(GamaSatText.Text)
        ' With a water table and a submerged layer, Gama1 is the saturated weight minus GamaW,
        ' e.g. 20 - 9.81 = 10.19. The next line overrides this whenever TipologiaFalda is 0, so
        ' Gama1 then equals Gamat.
        If TipologiaFalda <> 0 And SubmergedSoil(SuoloNr) = -1 Then Gama1(SuoloNr) = Val(GamaSatText.Text) - GamaW
        If TipologiaFalda = 0 Then Gama1(SuoloNr) = Gamat(SuoloNr)
        If (Criterio1 = "MOHR-COULOMB") Then
            Criterion(SuoloNr) = Criterio1
            Phi(SuoloNr) = Val(PhiText.Text)
            Psi(SuoloNr) = Val(PsiText.Text)
            Coe(SuoloNr) = Val(CoeText.Text)
            Mu(SuoloNr) = Val(NuText.Text)
            ' The modulus is typed in thousands: it is multiplied by 1000 here and divided by 1000
            ' whenever it is shown.
            EY(SuoloNr) = Val(EYoungText.Text) * 1000
            ' Hoek-Brown inputs are zeroed, so a layer switched to Mohr-Coulomb keeps no stale
            ' rock parameters.
            ComprHB(SuoloNr) = 0
            miHB(SuoloNr) = 0
            DHB(SuoloNr) = 0
            GSIHB(SuoloNr) = 0
        End If
        If (Criterio1 = "HOEK-BROWN") Then
            Criterion(SuoloNr) = Criterio1
            GroupBoxHB.Visible = True
            GammaPendioHB = Val(TextGamaHB.Text)
            AltezzaPendioHB = Val(TextHHB.Text)
            ' Compressive strength is also typed in thousands and scaled by 1000.
            ComprHB(SuoloNr) = Val(SciText.Text) * 1000
            miHB(SuoloNr) = Val(Mitext.Text)
            GSIHB(SuoloNr) = Val(GSIText.Text)
            DHB(SuoloNr) = Val(DText.Text)
            Dim phif, Cohe, EY1 As Single
            ' The stress level passed in is unit weight times slope height. After the call, phif,
            ' Cohe and EY1 are read as the equivalent Mohr-Coulomb parameters.
            HOEKBROWNCrit(ComprHB(SuoloNr), miHB(SuoloNr), GSIHB(SuoloNr), DHB(SuoloNr), _
            GammaPendioHB * AltezzaPendioHB, phif, Cohe, EY1)

            ' Converts radians to degrees and keeps two decimals by assigning the hundredths to an
            ' Integer, which rounds. For example, 0.5 rad gives 28.6479 degrees, then 2865, then
            ' 28.65.
            Dim temp As Integer = phif / 3.1415926 * 180 * 100
            Dim temp2 As Single
            temp2 = temp
            temp2 = temp2 / 100
            Phi(SuoloNr) = temp2
            ' For this criterion, dilation equals the friction angle and Mu is fixed at 0.25.
            Psi(SuoloNr) = Phi(SuoloNr)
            temp = Cohe * 100
            temp2 = temp
            temp2 = temp2 / 100
            Coe(SuoloNr) = temp2
            Mu(SuoloNr) = 0.25
            ' Rounds the modulus to the nearest 100 in the same way: 123456 becomes 1235, then
            ' 123500. An EY1 above about 2.1e11 exceeds the Integer range and throws.
            temp = EY1 / 100
            temp2 = temp
            temp2 = temp2 * 100
            EY(SuoloNr) = temp2
            ' Shown in thousands to match the unit used for input.
            EYHBText.Text = Str(EY(SuoloNr) / 1000)
        End If


        ColElem(SuoloNr) = ColoreComboBox.Text
        MatRilevato(SuoloNr) = SuoloNr
        ' The combo's placeholder text is replaced by Cyan, so each saved layer has a real color
        ' name.
        If (Trim(ColElem(SuoloNr)) = "Select Color") Then ColElem(SuoloNr) = "Cyan"
        MostraSTR(SuoloNr) = 0
        If (StressChck.Checked = True) Then MostraSTR(SuoloNr) = -1
    End Sub

    Private Sub SubmergenceChck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmergenceChck.CheckedChanged

    End Sub

    Private Sub TabMohrCoulomb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabMohrCoulomb.Click

        ' Criterio1 is what OK reads to decide which parameter set to save.
        Criterio1 = "MOHR-COULOMB"
    End Sub

    Private Sub TabHoekBrown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabHoekBrown.Click
        Criterio1 = "HOEK-BROWN"
    End Sub

    Private Sub GroupBoxHB_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBoxHB.Enter

    End Sub

    Private Sub TabMohrCoulomb_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabMohrCoulomb.Enter
        Criterio1 = "MOHR-COULOMB"
        ' When the stored layer is Hoek-Brown, the Mohr-Coulomb fields are filled with its derived
        ' values, so switching tabs shows the equivalents instead of earlier input.
        If (Criterion(SuoloNr) = "HOEK-BROWN") Then
            PhiText.Text = Str(Phi(SuoloNr))
            PsiText.Text = Str(Psi(SuoloNr))
            CoeText.Text = Str(Coe(SuoloNr))
            NuText.Text = Str(Mu(SuoloNr))
            EYoungText.Text = Str(EY(SuoloNr) / 1000)
        End If
    End Sub

    Private Sub TabHoekBrown_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabHoekBrown.Enter
        Criterio1 = "HOEK-BROWN"
    End Sub

    Private Sub TabMohrCoulomb_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabMohrCoulomb.MouseDown

    End Sub

    Private Sub TabCriterion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCriterion.Click
        ' Shows the Hoek-Brown group only while that criterion is chosen.
        If (Criterio1 = "HOEK-BROWN") Then
            GroupBoxHB.Visible = True
        End If
        If (Criterio1 = "MOHR-COULOMB") Then
            GroupBoxHB.Visible = False
        End If
    End Sub
End Class
