Public Class FsForm

    Private Sub FsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'carica i fattori di sicurezza correnti FOS(1..IFos), uno per riga, e il limite ITS
        Dim i As Integer
        Dim s As String
        s = ""
        For i = 1 To IFos
            ' Str always writes a period decimal point, which is what Val reads back.
            s = s & Trim(Str(FOS(i))) & vbCrLf
        Next i
        FsTextBox.Text = s
        ItsTextBox.Text = Trim(Str(ITS))
    End Sub

    Private Sub AccettaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccettaButton.Click
        'assegna i nuovi fattori a FOS e il loro numero a IFos, poi ITS, e chiude questa
        Dim x As String
        ' Blank lines are skipped; every other line is one factor (non-numeric text gives 0).
        ' FOS spans indices 0 to IFos + 1, as Azzera and ApridatiGEO size it.
        IFos = 0
        ReDim FOS(1)
        For Each x In FsTextBox.Lines
            If Trim(x) <> "" Then
                IFos = IFos + 1
                ReDim Preserve FOS(IFos + 1)
                FOS(IFos) = Val(x)
            End If
        Next
        ITS = Val(ItsTextBox.Text)

        Me.Dispose()
        FEAInput.Enabled = True
        FEAInput.BringToFront()
        FEAInput.Select()
    End Sub
End Class
