''' <summary>
''' Dialog for choosing what the main input form draws: shared "SI"/"NO" flags for mesh, nodes,
''' constraints, soils and loads, plus node and element number ranges. Loading it sets the boxes and
''' ranges from those flags and the current counts. Closing it writes the boxes back to the flags,
''' redraws FEAInput and disposes the dialog.
''' </summary>
Public Class VisualizzaForm


    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close.Click

        ' Every flag is reset to "NO" first, so only boxes checked now end up "SI".
        VisMesh = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"
        VisSuoli = "NO"
        VisCarichi = "NO"
        VisNumNodi = "NO"
        VisNumElementi = "NO"

        If GrigliaCheck.Checked = True Then
            VisMesh = "SI"
        End If

        If PuntiCheck.Checked = True Then
            VisNodi = "SI"
        End If

        If VincoliCheck.Checked = True Then
            VisVincoli = "SI"
        End If

        If SuoliCheck.Checked = True Then
            VisSuoli = "SI"
        End If

        If CarichiCheck.Checked = True Then
            VisCarichi = "SI"
        End If

        If NodiNRChech.Checked = True Then
            ' Ranges are read only when their box is checked; otherwise the full range set on load
            ' stays. Val gives 0 for empty or non-numeric text.
            NodoNr1 = Val(NoNr1Text.Text)
            NodoNr2 = Val(NoNr2Text.Text)
            VisNumNodi = "SI"
        End If

        If ElementiCheck.Checked = True Then
            VisNumElementi = "SI"
            ElNr1 = Val(ElNr1Text.Text)
            ElNr2 = Val(ElNr2Text.Text)
        End If

        ' The redraw comes after the flags are written, so it uses the new choices.
        FEAInput.Refresh()

        FormPrincipaleAcceso = "SI"


        Me.Dispose()

    End Sub

    Private Sub VisualizzaForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub VisualizzaForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        FormPrincipaleAcceso = "SI"

    End Sub

    Private Sub VisualizzaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        ' This only unchecks boxes; a "SI" flag leaves the box in its designer state.
        If VisSuoli <> "SI" Then
            SuoliCheck.Checked = False
        End If

        If VisNodi <> "SI" Then
            PuntiCheck.Checked = False
        End If

        If VisMesh <> "SI" Then
            GrigliaCheck.Checked = False
        End If

        If VisVincoli <> "SI" Then
            VincoliCheck.Checked = False
        End If

        If VisCarichi <> "SI" Then
            CarichiCheck.Checked = False
        End If

        ' Ranges reset to the whole model on each load, e.g. 40 points gives nodes 1 to 40.
        NodoNr1 = 1
        NodoNr2 = NrPunti

        ElNr1 = 1
        ElNr2 = NrElem

        ElNr1Text.Text = 1
        ElNr2Text.Text = NrElem

        NoNr1Text.Text = 1
        NoNr2Text.Text = NrPunti

        ' With LarghezzaForm 900, Left becomes 600.
        Top = AltezzaForm / 10 + FEAInput.Top
        Left = LarghezzaForm / 3 * 2

    End Sub

    Private Sub SuoliCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuoliCheck.CheckedChanged

    End Sub


    Private Sub NodiChech_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodiNRChech.CheckedChanged
        ' This also runs on unchecking, so any change to this box checks PuntiCheck.
        PuntiCheck.Checked = True
    End Sub


    Private Sub PuntiCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PuntiCheck.CheckedChanged

    End Sub

    Private Sub ElementiCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElementiCheck.CheckedChanged
        GrigliaCheck.Checked = True
    End Sub
End Class
