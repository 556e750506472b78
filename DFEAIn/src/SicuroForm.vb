''' <summary>
''' Confirmation dialog for deletions: YES deletes the marked elements and points, or clears the
''' whole model when LavoroMouse is "CANCELLATUTTO", and NO drops the marking instead; both buttons
''' dispose the dialog.
''' </summary>
Public Class SicuroForm

    Private Sub YESButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YESButton.Click


        ' The double-click path also disposes the zoom plane and returns focus to FEAInput, while
        ' the other deletion path just repaints FEAInput.
        If LavoroMouse = "CANCELLA" And Operazione = "DoppioClick" Then
            CancellaPiuElementi()
            CancellaPiuPunti()

            PianoVirtualeZoom.Dispose()
            FEAInput.Select()


        ElseIf LavoroMouse = "CANCELLA" And Not (Operazione = "DoppioClick") Then
            CancellaPiuElementi()
            CancellaPiuPunti()
            FEAInput.Refresh()

        Else
            If LavoroMouse = "CANCELLATUTTO" Then

                ModVisual.AnnullaOpzioni()
                ZOOMS = "DinamicTutto"
                MostraTutto = "SI"
                Azzera()
                AddForm.Visible = True
                FEAInput.Select()
                AddForm.Select()
            End If
        End If
        Me.Dispose()
    End Sub

    Private Sub NOButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NOButton.Click
        ElementoSegnato = 0
        ' Reallocates the marking array with indices 0 to NrElem+1, all zero, so no element stays
        ' marked.
        ElSegnato = New Integer(NrElem + 1) {}
        PianoVirtualeZoom.Dispose()
        Me.Dispose()
    End Sub
End Class
