' Edits the earthquake settings held in shared variables. Loading copies the current values into
' the Old* variables and fills the controls through ScriviEaQuakeForm. The direction buttons write
' their sign straight away, and OK copies the text boxes into the shared values. Restore puts back
' the saved accelerations and directions.
Imports System.Windows.Forms
Public Class EaQuakeForm

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub VersoAlto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersoAlto.Click

        ' Up sets +1. The light green marks the pressed button, and resetting the partner's colour
        ' leaves only one of the pair highlighted.
        EaQuakeVERSOV = 1
        Dim ColorPressed As Color
        ColorPressed = Color.FromArgb(255, 192, 255, 192)
        VersoAlto.BackColor = ColorPressed
        VersoBasso.UseVisualStyleBackColor = True
    End Sub

    Private Sub VersoBasso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersoBasso.Click

        ' Down sets -1, mirroring VersoAlto.
        EaQuakeVERSOV = -1
        Dim ColorPressed As Color
        ColorPressed = Color.FromArgb(255, 192, 255, 192)
        VersoBasso.BackColor = ColorPressed
        VersoAlto.UseVisualStyleBackColor = True
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Closes without reading the text boxes, but direction clicks were already stored.
        Call Dispose()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub VersoDx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersoDx.Click

        ' Right sets +1 and left sets -1, with the same highlighting as the vertical pair.
        EaQuakeVERSOH = 1
        Dim ColorPressed As Color
        ColorPressed = Color.FromArgb(255, 192, 255, 192)
        VersoDx.BackColor = ColorPressed
        VersoSx.UseVisualStyleBackColor = True
    End Sub

    Private Sub VersoSx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersoSx.Click

        EaQuakeVERSOH = -1
        Dim ColorPressed As Color
        ColorPressed = Color.FromArgb(255, 192, 255, 192)
        VersoSx.BackColor = ColorPressed
        VersoDx.UseVisualStyleBackColor = True
    End Sub

    Private Sub NoEaQButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoEaQButton.Click
        ' Changes only the text boxes; the shared values change when OK is pressed.
        ElevTopText.Text = "1.00"
        ElevBottomText.Text = "1.00"
        STTopText.Text = "1.00"
        STBottomText.Text = "1.00"
        AsuGHorText.Text = "0.00"
        AsuGVertText.Text = "0.00"
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        ' Val reads the leading number with a period as the decimal mark, so "0,15" gives 0 and
        ' empty text gives 0.
        EaQuakeAccH = Val(AsuGHorText.Text)
        EaQuakeAccV = Val(AsuGVertText.Text)
        ' A direction never clicked stays 0, so it defaults to +1 horizontally and -1 vertically.
        If EaQuakeVERSOH = 0 Then EaQuakeVERSOH = 1
        If EaQuakeVERSOV = 0 Then EaQuakeVERSOV = -1

        EaQuakeTop = Val(ElevTopText.Text)
        EaQuakeBot = Val(ElevBottomText.Text)
        EaQuakeStTop = Val(STTopText.Text)
        EaQuakeStBot = Val(STBottomText.Text)

        EaQuake = "Y"
        ' With 0.15 and 0 the sum is 0.15, so EaQuake stays "Y". With both at 0 it becomes "N",
        ' and the directions and factors are reset, but the elevations keep the typed values.
        If Math.Abs(EaQuakeAccH) + Math.Abs(EaQuakeAccV) = 0 Then EaQuake = "N"
        If EaQuake = "N" Then
            EaQuakeAccH = 0
            EaQuakeAccV = 0
            EaQuakeVERSOH = 1
            EaQuakeVERSOV = -1

            EaQuakeStTop = 1
            EaQuakeStBot = 1
        End If

    End Sub

    Private Sub EaQuakeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The defaults are applied before the snapshot, so restore never brings back a zero
        ' direction.
        If EaQuakeVERSOH = 0 Then EaQuakeVERSOH = 1
        If EaQuakeVERSOV = 0 Then EaQuakeVERSOV = -1

        OldEaQuakeAccH = EaQuakeAccH
        OldEaQuakeAccV = EaQuakeAccV
        OldEaQuakeVERSOH = EaQuakeVERSOH
        OldEaQuakeVERSOV = EaQuakeVERSOV
        OldEaQuakeBot = EaQuakeBot
        OldEaQuakeTop = EaQuakeTop
        OldEaQuakeStBot = EaQuakeStBot
        OldEaQuakeStTop = EaQuakeStTop

        Call ScriviEaQuakeForm()

    End Sub

    Private Sub Buttonrestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonrestore.Click

        ' Elevations and factors are not restored; ScriviEaQuakeForm redraws the controls from the
        ' current values.
        EaQuakeAccH = OldEaQuakeAccH
        EaQuakeAccV = OldEaQuakeAccV
        EaQuakeVERSOH = OldEaQuakeVERSOH
        EaQuakeVERSOV = OldEaQuakeVERSOV

        Call ScriviEaQuakeForm()

    End Sub

    Private Sub MinMaxElevationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinMaxElevationsToolStripMenuItem.Click
        Dim MaxYP As Single
        Dim MinYP As Single
        ' Starts from extreme values so the first point replaces both. For YP 3, 7, 5 this gives 3
        ' and 7, which Str writes as " 3" and " 7". With NrPunti below 1 the loop does not run and
        ' the extremes are written instead.
        MaxYP = -1.0E+20
        MinYP = 1.0E+20
        For i As Integer = 1 To NrPunti
            If YP(i) > MaxYP Then MaxYP = YP(i)
            If YP(i) < MinYP Then MinYP = YP(i)
        Next
        ElevBottomText.Text = Str(MinYP)
        ElevTopText.Text = Str(MaxYP)
    End Sub

    Private Sub SlopeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SlopeToolStripMenuItem.Click
        ' Preset pairs: slope gives 1.20 at the top, crest 1.40, and both give 1.00 at the bottom.
        STTopText.Text = "1.20"
        STBottomText.Text = "1.00"
    End Sub

    Private Sub CrestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrestToolStripMenuItem.Click
        STTopText.Text = "1.40"
        STBottomText.Text = "1.00"
    End Sub
End Class
