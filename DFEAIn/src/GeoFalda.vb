''' <summary>
''' Collects whether a ground water table exists, which force/resistance stress type applies, and
''' how many soils there are, and writes the results into shared variables declared outside this
''' class. The water-table and type radio handlers give immediate feedback by resizing the form,
''' updating the two labels and setting TipologiaFalda as options are toggled. ButtonAccetta_Click
''' then recomputes Falda, FAGE, FRESIS, TipologiaFalda and Saturazione from whichever buttons are
''' checked. SoilDefButton_Click resizes every per-soil array to the entered count, and Load first
''' restores the controls through ScriviGEOForm so the radio buttons reflect the stored state.
''' </summary>
Public Class GeoFalda
    Private Sub SiGWT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SiGWT.CheckedChanged
        Falda = "Y"
        ' Falda is set to Y as soon as this is checked, before Accept is pressed;
        ' ButtonAccetta_Click later recomputes Falda from the final checked state anyway.
        Me.Height = 760
    End Sub

    Private Sub NoGWT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoGWT.CheckedChanged
        ' Falda is left unchanged here; only ButtonAccetta_Click sets it to N for this choice.
        TipologiaFalda = 0
        Me.Height = 160
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when a button is cleared, so these type handlers can run for the
    ''' button being unchecked as well as for the one being checked.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        LabelForze.Text = "Forces: Total Stress / Effective Stess"
        LabelResistenze.Text = "Resistances: Total Stress / Effective Stress"
        ' Type 0 is the same value used when there is no water table, and Accept treats this
        ' choice with Falda N.
        TipologiaFalda = 0
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        LabelForze.Text = "Forces: Total Stress"
        LabelResistenze.Text = "Resistances: Effective Stress"
        ' RadioButton2 and RadioButton3 show identical labels and differ only in TipologiaFalda, 1
        ' versus 2.
        TipologiaFalda = 1
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        ' This is the only type handler that sets Falda directly.
        Falda = "Y"
        LabelForze.Text = "Forces: Effective Stress"
        LabelResistenze.Text = "Resistances: Effective Stress"
        TipologiaFalda = 3
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        LabelForze.Text = "Forces: Total Stress"
        LabelResistenze.Text = "Resistances: Effective Stress"
        TipologiaFalda = 2
    End Sub

    Private Sub SoilDefButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SoilDefButton.Click
        Dim NuovoNrDati As Integer, ii As Integer
        Dim Dati() As Single, DatiInt() As Integer, DatiStringa() As String

        ' Val gives 0 for empty or non-numeric text, so that case, like a negative count, beeps and
        ' leaves the arrays and NrStrati untouched.
        NuovoNrDati = Val(NrSuoliText.Text)
        If NuovoNrDati <= 0 Then
            Beep()
            Exit Sub
        End If

        ' Dati and DatiStringa run from 0 to N+1 and are reused as scratch for each array in turn,
        ' so each array's data comes from the call just before its own ReDim.
        ReDim Dati(NuovoNrDati + 1), DatiInt(NrStrati + 1), DatiStringa(NuovoNrDati + 1)

        ' When the count is unchanged, nothing is resized and only the panel is shown. For
        ' example, with NrStrati 3 and an entry of 5, each array is rebuilt with bounds 0..6.
        If NuovoNrDati <> NrStrati Then
            'The number of soils has changed: so redimension the vectors.
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, Gamat, Dati)
            ' ReDim without Preserve clears the array, so its new contents come only from Dati
            ' through the loop below. Slots 0 and N+1 stay at their default values.
            ReDim Gamat(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Gamat(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, Gama1, Dati)
            ReDim Gama1(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Gama1(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, Phi, Dati)
            ReDim Phi(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Phi(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, Psi, Dati)
            ReDim Psi(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Psi(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, Coe, Dati)
            ReDim Coe(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Coe(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, Mu, Dati)
            ReDim Mu(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Mu(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, EY, Dati)
            ReDim EY(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                EY(ii) = Dati(ii)
            Next ii
            Call RiDimIntVettore(NrStrati + 1, NuovoNrDati + 1, MostraSTR, DatiInt)
            ReDim MostraSTR(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                MostraSTR(ii) = DatiInt(ii)
            Next ii
            Call RidimStringVettore(NrStrati + 1, NuovoNrDati + 1, Criterion, DatiStringa)
            ReDim Criterion(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                Criterion(ii) = DatiStringa(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, ComprHB, Dati)
            ReDim ComprHB(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                ComprHB(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, GSIHB, Dati)
            ReDim GSIHB(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                GSIHB(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, miHB, Dati)
            ReDim miHB(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                miHB(ii) = Dati(ii)
            Next ii
            Call RidimSingleVettore(NrStrati + 1, NuovoNrDati + 1, DHB, Dati)
            ReDim DHB(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                DHB(ii) = Dati(ii)
            Next ii
            Call RiDimIntVettore(NrStrati + 1, NuovoNrDati + 1, SubmergedSoil, DatiInt)
            ReDim SubmergedSoil(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                SubmergedSoil(ii) = DatiInt(ii)
            Next ii
            Call RidimStringVettore(NrStrati + 1, NuovoNrDati + 1, ColElem, DatiStringa)
            ReDim ColElem(NuovoNrDati + 1)
            For ii = 1 To NuovoNrDati
                ColElem(ii) = DatiStringa(ii)
            Next ii
            ' MatRilevato is reallocated with no copy step, so its previous contents are lost
            ' whenever the soil count changes.
            ReDim MatRilevato(NuovoNrDati + 1)
        End If
        ' NrStrati must be updated only after the resizing, because every Ridim call above passes
        ' the old NrStrati+1 as the current size.
        NrStrati = NuovoNrDati
        Schede8.Visible = True
    End Sub

    Private Sub GeoFalda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ScriviGEOForm()   'Restore the data in the form
        ' Str adds a leading space to non-negative numbers; Val in SoilDefButton_Click skips that
        ' space when the value is read back.
        NrSuoliText.Text = Str(NrStrati)
        ' Without a water table, checking RadioButton2 runs its handler, setting TipologiaFalda to 1
        ' and the labels to Total/Effective Stress; with one, ScriviGEOForm has checked its type.
        If Falda <> "Y" Then RadioButton2.Checked = True
    End Sub

    Private Sub ButtonAccetta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccetta.Click
        ' Falda starts as Y but ends as N for both NoGWT and RadioButton1. If SiGWT is checked
        ' with no type button checked, Falda stays Y and FAGE, FRESIS and TipologiaFalda keep
        ' their earlier values.
        Falda = "Y"
        'Ground water table existence
        If NoGWT.Checked = True Then
            FAGE = "T/E"
            FRESIS = "T/E"
            TipologiaFalda = 0
            Falda = "N"
        End If

        If SiGWT.Checked = True Then
            If RadioButton1.Checked = True Then
                Falda = "N"
                FAGE = "T/E"
                FRESIS = "T/E"
                TipologiaFalda = 0
            End If
            If RadioButton2.Checked = True Then
                Falda = "Y"
                FAGE = "T"
                FRESIS = "E"
                TipologiaFalda = 1
            End If
            If RadioButton3.Checked = True Then
                Falda = "Y"
                FAGE = "T"
                FRESIS = "E"
                TipologiaFalda = 2
            End If
            If RadioButton4.Checked = True Then
                Falda = "Y"
                FAGE = "E"
                FRESIS = "E"
                TipologiaFalda = 3
            End If
        End If

        ' Saturazione is always the inverse of Falda: Y exactly when Falda is not Y.
        Saturazione = "Y"
        If Falda = "Y" Then Saturazione = "N"
    End Sub
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Disposing the form closes it, and the shared variables keep whatever Accept last wrote.
        Me.Dispose()
    End Sub
End Class
