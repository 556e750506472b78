''' <summary>
''' Acts as a menu of input tools: each button opens another form, and many of them also set the
''' shared global mode strings (ZOOMS, LavoroMouse, ModoMouse, VisNodi, VisVincoli) that the other
''' forms then read. Some buttons only hide this form, others dispose it, and closing it re-enables
''' FEAInput. The soil button resizes every per-layer array to the count typed in NrSoilText. Load
''' and GotFocus keep NrStrati at least 1, so that box never offers zero layers.
''' </summary>
Public Class AddForm

    'Select the point to add
    Private Sub PointButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PointButton.Click
        ' The form hides itself, then FEAInput is raised before AddPointForm, so the point form
        ' sits on top and gets the focus.
        Me.Visible = False
        AddPointForm.Visible = True
        FEAInput.BringToFront()
        AddPointForm.BringToFront()
        AddPointForm.Select()
    End Sub

    'Select the element to add
    Private Sub ElementButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElementButton.Click
        ' The element and grid buttons leave this menu visible and open their form beside it.
        FEAInput.Enabled = True
        AddElemForm.Visible = True
    End Sub

    'Select the mesh to add
    Private Sub GridButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridButton.Click
        FEAInput.Enabled = True
        AddGridForm.Visible = True
    End Sub

    'Select the constrain to add
    Private Sub RestrainButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestrainButton.Click
        ZOOMS = "VINCOLI"

        FEAInput.Enabled = True

        ' Re-declaring PtoSegnato clears every mark and sizes it 0 to NrPunti+1, so each point
        ' index starts unmarked before constraints are picked.
        ReDim PtoSegnato(NrPunti + 1)

        VincoliForm.Visible = True
        VincoliForm.BringToFront()
        VincoliForm.Select()
    End Sub

    'Select the surcharge or force to add
    Private Sub SurchargeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurchargeButton.Click
        VisNodi = "NO"
        VisVincoli = "NO"
        FEAInput.Enabled = True

        SovraccarichiForm.Visible = True

        ' The same clearing of PtoSegnato as for constraints, here done after the surcharge form
        ' is shown.
        ReDim PtoSegnato(NrPunti + 1)
    End Sub

    Private Sub AddForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
    End Sub

    Private Sub AddForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' FEAInput is re-enabled however the form is shut, not only through the buttons that set
        ' it.
        FEAInput.Enabled = True
    End Sub

    Private Sub AddForm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' A zero count is raised to 1, and Load does the same, so either event leaves NrStrati
        ' usable.
        If NrStrati = 0 Then
            NrStrati = 1
        End If
        ' Str puts a space before positive numbers, giving " 1", which Val in SoilButton_Click
        ' reads back unchanged.
        NrSoilText.Text = Str(NrStrati)
    End Sub

    Private Sub AddForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If NrStrati = 0 Then
            NrStrati = 1
        End If
        NrSoilText.Text = Str(NrStrati)
    End Sub

    'Select the type of soil to add
    Private Sub SoilButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoilButton.Click

        VisNodi = "NO"
        VisVincoli = "NO"


        Dim i As Integer
        Dim NrSo As Integer
        NrSo = Val(NrSoilText.Text)

        ' Val gives 0 for empty or non-numeric text, so a blank, zero or negative layer count only
        ' beeps and leaves every layer array untouched.
        If NrSo <= 0 Then
            Beep()
            Exit Sub
        End If

        ' Temp1, Temp2 and SoToCanc are buffers indexed 0 to NrSo that receive each array's
        ' resized contents.
        Dim Temp1() As Single, Temp2() As Integer, SoToCanc() As String
        ReDim Temp1(NrSo), Temp2(NrSo)
        ReDim SoToCanc(NrSo)

        ' Arrays are rebuilt only when the count changes, so an unchanged count keeps every layer
        ' value. Each block passes old bound NrStrati+1 and new bound NrSo+1 and re-declares the
        ' array, which wipes it. It then copies back entries 1 to NrSo, leaving index 0 and NrSo+1
        ' at default. Example: going from 3 to 5 layers calls with 4 and 6, Gamat becomes 0 to 6,
        ' and slots 1 to 5 come from Temp1.
        If NrSo <> NrStrati Then
            RidimSingleVettore(NrStrati + 1, NrSo + 1, Gamat, Temp1)
            ReDim Gamat(NrSo + 1)
            For i = 1 To NrSo
                Gamat(i) = Temp1(i)
            Next i
            RidimSingleVettore(NrStrati + 1, NrSo + 1, Gama1, Temp1)
            ReDim Gama1(NrSo + 1)
            For i = 1 To NrSo
                Gama1(i) = Temp1(i)
            Next i
            RiDimIntVettore(NrStrati + 1, NrSo + 1, SubmergedSoil, Temp2)
            ReDim SubmergedSoil(NrSo + 1)
            For i = 1 To NrSo
                SubmergedSoil(i) = Temp2(i)
            Next i
            RidimSingleVettore(NrStrati + 1, NrSo + 1, Phi, Temp1)
            ReDim Phi(NrSo + 1)
            For i = 1 To NrSo
                Phi(i) = Temp1(i)
            Next i
            RidimSingleVettore(NrStrati + 1, NrSo + 1, Psi, Temp1)
            ReDim Psi(NrSo + 1)
            For i = 1 To NrSo
                Psi(i) = Temp1(i)
            Next i
            RidimSingleVettore(NrStrati + 1, NrSo + 1, Coe, Temp1)
            ReDim Coe(NrSo + 1)
            For i = 1 To NrSo
                Coe(i) = Temp1(i)
            Next i
            RidimSingleVettore(NrStrati + 1, NrSo + 1, Mu, Temp1)
            ReDim Mu(NrSo + 1)
            For i = 1 To NrSo
                Mu(i) = Temp1(i)
            Next i
            RidimSingleVettore(NrStrati + 1, NrSo + 1, EY, Temp1)
            ReDim EY(NrSo + 1)
            For i = 1 To NrSo
                EY(i) = Temp1(i)
            Next i
            RiDimIntVettore(NrStrati + 1, NrSo + 1, MatRilevato, Temp2)
            ReDim MatRilevato(NrSo + 1)
            For i = 1 To NrSo
                MatRilevato(i) = Temp2(i)
            Next i
            ' These six arrays are passed as both source and destination and are not re-declared
            ' here, so their new size comes only from the called routine.
            RiDimIntVettore(NrStrati + 1, NrSo + 1, MostraSTR, MostraSTR)
            RidimStringVettore(NrStrati + 1, NrSo + 1, Criterion, Criterion)
            RidimSingleVettore(NrStrati + 1, NrSo + 1, ComprHB, ComprHB)
            RidimSingleVettore(NrStrati + 1, NrSo + 1, GSIHB, GSIHB)
            RidimSingleVettore(NrStrati + 1, NrSo + 1, miHB, miHB)
            RidimSingleVettore(NrStrati + 1, NrSo + 1, DHB, DHB)
            RidimStringVettore(NrStrati + 1, NrSo + 1, ColElem, SoToCanc)
            ReDim ColElem(NrSo + 1)
            For i = 1 To NrSo
                ColElem(i) = SoToCanc(i)
            Next i
        End If

        ' NrStrati changes only after every resize, because each call above takes the old count as
        ' its first bound.
        NrStrati = NrSo

        ' Schede8 opens only after the arrays already match the new layer count.
        Schede8.Visible = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditPoint.Click
        ' This switches the shared modes to CambiaXY work with SelPunto selection and shows nodes.
        ' It then hides this menu and focuses PianoVirtualeZoom so the clicks go there.
        ZOOMS = "Principale"
        LavoroMouse = "CambiaXY"
        ModoMouse = "SelPunto"
        VisNodi = "SI"
        Me.Visible = False

        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.Select()

    End Sub

    'Select where to add the water level
    Private Sub GWButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GWButton.Click
        VisNodi = "NO"
        VisVincoli = "NO"


        GeoFalda.Visible = True
    End Sub

    'Select where to add the factors of safety
    Private Sub FSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FSButton.Click
        VisNodi = "NO"
        VisVincoli = "NO"


        FsForm.Visible = True
    End Sub

    'Select where to add the earthquake
    Private Sub EaQButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EaQButton.Click
        VisNodi = "NO"


        EaQuakeForm.Visible = True
    End Sub

    'Select the forces to add
    Private Sub ForcesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForcesButton.Click

        ForzeForm.Visible = True

    End Sub

    Private Sub BuildTriangleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuildTriangleButton.Click

        ' A triangle form still showing is disposed first. The next access to the default form
        ' instance then yields a fresh one.
        If Elem2Triangoli.Visible Then Elem2Triangoli.Dispose()

        ' Nr4Pti is reset to zero so the triangle tool starts with no points counted.
        Nr4Pti = 0
        VisNodi = "NO"
        VisVincoli = "NO"
        LavoroMouse = "TRIANGOLO"

        PianoVirtualeZoom.Visible = True

        Elem2Triangoli.Visible = True
        Elem2Triangoli.BringToFront()

        ' This menu is disposed once the tool is set, and the triangle work carries on through
        ' Elem2Triangoli and the shared LavoroMouse value.
        Me.SendToBack()
        Me.Dispose()

    End Sub

    Private Sub OverlapButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverlapButton.Click
        ' NumeroSalva is incremented and SalvataggioGrid(1) runs before the overlap modes are set,
        ' so the save comes ahead of any overlap work.
        NumeroSalva = NumeroSalva + 1
        Call SalvataggioGrid(1)

        PianoVirtualeZoom.Visible = True

        ModoMouse = "SelPunto"
        ZOOMS = "SOVRAPPONIPUNTI"
        LavoroMouse = "Overlap"
        VisNodi = "SI"
        ' The refresh repaints FEAInput with nodes visible before this menu is disposed.
        FEAInput.Refresh()
        Me.Dispose()
    End Sub

    Private Sub ButtonDividi_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDividi.Click

        VisNodi = "NO"

        ModoMouse = "SelElem"
        ZOOMS = "DIVIDIELEMENTI"
        LavoroMouse = "DIVIDIELEMENTI"
        ' The same increment-and-save as the overlap tool, here done after the division modes are
        ' set.
        NumeroSalva = NumeroSalva + 1 : Call SalvataggioGrid(1)
        PianoVirtualeZoom.Visible = True
        ' Both element indexes are zeroed so no element is selected when division starts. This
        ' menu is only hidden, not disposed.
        ElementoSegnato = 0
        ElemInAnalisi = 0
        FormMoreRowCols.Visible = True
        Me.Visible = False

    End Sub
End Class
