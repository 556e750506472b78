''' <summary>
''' Lets the user pick which drawing layers the main form shows (mesh, nodes, constraints, soils,
''' results, loads, node and element numbers) and over which node and element number ranges. On load
''' it clears boxes whose shared flag is not "SI", fills the range boxes with the full range and
''' places itself beside the main form. On closing it writes every box back to the shared flags as
''' "SI" or "NO", reads the ranges, repaints Principale and then disposes itself.
''' </summary>
Public Class VisualizzaForm

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close.Click


        ' Every flag is reset to "NO" first, so any unchecked box turns its layer off; only
        ' checked boxes then set "SI".
        VisMesh = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"
        VisSuoli = "NO"
        VisRisultati = "NO"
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
        If RisultatiCheck.Checked = True Then
            VisRisultati = "SI"
        End If
        If CarichiCheck.Checked = True Then
            VisCarichi = "SI"
        End If
        If NodiChech.Checked = True Then
            ' Val takes the leading number of the text and gives 0 for text that does not start
            ' with a number.
            NodoNr1 = Val(NoNr1Text.Text)
            NodoNr2 = Val(NoNr2Text.Text)
            VisNumNodi = "SI"
        End If
        If ElementiCheck.Checked = True Then
            VisNumElementi = "SI"
            ElNr1 = Val(ElNr1Text.Text)
            ElNr2 = Val(ElNr2Text.Text)
        End If

        ' Refresh comes after all flags and ranges are written, so the repaint sees the new
        ' choices.
        Principale.BringToFront()
        Principale.Refresh()
        If TipoCalc = "STRESSATURATION" Then
            SottoTipoCalc = "STRESSATURATION"
        End If

        FormPrincipaleAcceso = "SI"
        Me.Dispose()

    End Sub

    Private Sub VisualizzaForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub VisualizzaForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate

        FormPrincipaleAcceso = "SI"
    End Sub

    Private Sub VisualizzaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load only ever clears boxes; a box stays checked only if it was already checked when the
        ' form opened.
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

        If VisRisultati <> "SI" Then
            RisultatiCheck.Checked = False
        End If

        ' The ranges always restart at the full span: with NrPunti = 50, nodes run from 1 to 50,
        ' whatever was chosen before.
        NodoNr1 = 1
        NodoNr2 = NrPunti
        ElNr1 = 1
        ElNr2 = NrElem

        ElNr1Text.Text = 1
        ElNr2Text.Text = NrElem
        NoNr1Text.Text = 1
        NoNr2Text.Text = NrPunti

        ' With AltezzaDis = 800, the form sits 80 pixels below Principale's top, and its left edge
        ' is at two-thirds of LarghezzaDis.
        Me.Top = AltezzaDis / 10 + Principale.Top
        Me.Left = LarghezzaDis / 3 * 2

    End Sub

    Private Sub SuoliCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SuoliCheck.CheckedChanged

    End Sub
End Class
