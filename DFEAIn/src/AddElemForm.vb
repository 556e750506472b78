' A dialog for adding a single four-point element to the grid, working through module-level state
' shared with the main input form. Continue hides this dialog and AddForm, then switches the mouse
' to point selection for one element on the zoom view. Close drops the current selection. Accept
' saves the grid, reorders the four chosen points and integrates them as one element with the
' typed soil type, then clears every mark.
Option Explicit On

Public Class AddElemForm

    Private Sub ButtonContinua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonContinua.Click

        ' Zeroing the count and the four point indices makes the next clicks start a new set of
        ' corners.
        Nr4Pti = 0
        Pto1Grid = 0 : Pto2Grid = 0 : Pto3Grid = 0 : Pto4Grid = 0
        AddForm.Visible = False
        Me.Visible = False
        ModoMouse = "SelPunto"
        LavoroMouse = "1Elemento"
        ZOOMS = "Principale"
        Operazione = "Nulla"
        FEAInput.Select()
        PianoVirtualeZoom.Visible = True
        PianoVirtualeZoom.Select()

    End Sub

    Private Sub ButtonChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChiudi.Click
        Nr4Pti = 0
        ' ReDim without Preserve discards the old values, so this clears every point mark, leaving
        ' NrPunti+1 slots.
        ReDim PtoSegnato(NrPunti + 1)
        Me.Visible = False
        FEAInput.Select()
    End Sub

    Private Sub ButtonAccetta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccetta.Click

        Dim TipoSuoloS As Integer
        Dim Pt1, Pt2, Pt3, Pt4 As Integer
        Dim XP1Grid, XP2Grid, XP3Grid, XP4Grid, YP1Grid, YP2Grid, YP3Grid, YP4Grid As Single
        Dim QQ1Grid(4), QQ2Grid(4), QQGridTot As Single

        ' The counter is raised and SalvataggioGrid(1) runs before the grid is changed.
        NumeroSalva = NumeroSalva + 1
        SalvataggioGrid(1)

        ' Val returns 0 for empty or non-numeric text, so an empty box gives soil type 0.
        TipoSuoloS = Val(BoxTipoSuolo.Text)
        XP1Grid = XP(Pto1Grid) : YP1Grid = YP(Pto1Grid)
        XP2Grid = XP(Pto2Grid) : YP2Grid = YP(Pto2Grid)
        XP3Grid = XP(Pto3Grid) : YP3Grid = YP(Pto3Grid)
        XP4Grid = XP(Pto4Grid) : YP4Grid = YP(Pto4Grid)

        QQ1Grid(1) = XP1Grid : QQ1Grid(2) = XP2Grid
        QQ1Grid(3) = XP3Grid : QQ1Grid(4) = XP4Grid
        QQ2Grid(1) = YP1Grid : QQ2Grid(2) = YP2Grid
        QQ2Grid(3) = YP3Grid : QQ2Grid(4) = YP4Grid

        ' The Pt1 to Pt4 values returned here replace the chosen indices passed on to the
        ' integration.
        Call Riordina4Punti(Pto1Grid, Pto2Grid, Pto3Grid, Pto4Grid, _
                            QQ1Grid, QQ2Grid, Pt1, Pt2, Pt3, Pt4)
        Pto1Grid = Pt1 : Pto2Grid = Pt2
        Pto3Grid = Pt3 : Pto4Grid = Pt4

        XP1Grid = XP(Pto1Grid) : YP1Grid = YP(Pto1Grid)
        XP2Grid = XP(Pto2Grid) : YP2Grid = YP(Pto2Grid)
        XP3Grid = XP(Pto3Grid) : YP3Grid = YP(Pto3Grid)
        XP4Grid = XP(Pto4Grid) : YP4Grid = YP(Pto4Grid)

        QQGridTot = 0
        For a = 1 To 4
            QQGridTot = QQGridTot + Math.Abs(QQ1Grid(a)) + Math.Abs(QQ2Grid(a))
        Next a
        ' Integration, which adds the element, runs only when some of the eight coordinates is not
        ' zero.
        If QQGridTot <> 0 Then
            Nr1ElMesh = 1 : Nr2ElMesh = 1
            Call IntegrazioneGriglia1Elem(Pto1Grid, Pto2Grid, Pto3Grid, _
                 Pto4Grid, TipoSuoloS)
        End If

        XP1Grid = 0.0 : YP1Grid = 0.0
        XP2Grid = 0.0 : YP2Grid = 0.0
        XP3Grid = 0.0 : YP3Grid = 0.0
        XP4Grid = 0.0 : YP4Grid = 0.0

        Inserzione = "" : FEAInput.Refresh()
        Nr4Pti = 0

        ' Both mark arrays are rebuilt empty from the current counts, which include the element
        ' just added.
        ReDim ElSegnato(NrElem + 1)
        ReDim PtoSegnato(NrPunti + 1)

        Me.Visible = False
        FEAInput.Select()

    End Sub

    Private Sub AddElemForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Closing this dialog brings AddForm forward when it is still shown.
        If AddForm.Visible = True Then
            AddForm.BringToFront()
        End If
    End Sub

    Private Sub AddElemForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
