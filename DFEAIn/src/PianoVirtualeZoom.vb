' A transparent-style overlay form that sits exactly on FEAInput and turns mouse gestures into
' selections of points and elements in the model. In the window modes held in ZOOMS, a first Click
' stores one screen corner and sets PrimoClick to -1. MouseMove then tracks the opposite corner
' and repaints the rubber band. A second Click converts both corners with CoordDaDisASlope, marks
' the points or elements inside with -1 in PtoSegnato or ElSegnato, and opens the follow-up form
' chosen by LavoroMouse. DoubleClick picks a single point (CercaPunto) or element (CercaElemento),
' and sets Operazione to DoppioClick so the next Click is swallowed; all coordination runs through
' shared globals such as ZOOMS, ModoMouse, Nr4Pti and Pto1Grid to Pto4Grid.
Imports System.Math, System.Drawing.Drawing2D

Public Class PianoVirtualeZoom

    '---------------------------MOUSE!!! (Reset PrimoClick and NrClick sono attivi in DEFAIn)-
    Private Sub PianoVirtualeZoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Pbott2 and PBott2 below are the same variable, since Visual Basic names ignore case.
        Dim k1, Pbott2, Nodo, Ptop1, PC, P1f As Integer
        Dim PSS, PZZ, XP1, YP1, XP2, YP2 As Single
        Dim Pto1 As Point
        Dim AppSing As Single

        ' In triangle mode a single click only restacks the windows so this overlay stays above
        ' FEAInput and the split form goes behind, then ends without touching selection state.
        If LavoroMouse = "TRIANGOLO" Then
            Elem2Triangoli.SendToBack()
            FEAInput.BringToFront()
            Me.BringToFront()
            Me.Select()
            GoTo Balla
        End If
        ' A Click that follows a double-click is consumed: 7777 clears the DoppioClick flag so the
        ' click after it behaves normally again.
        If Operazione = "DoppioClick" Then GoTo 7777
        If NrClick > 0 Then 'Salta Zoom - Doppio Click
            NrClick = 0
            PrimoClick = 0
            SecondoClick = 0
            GoTo 7777
        End If
        If NrClick < 0 Then NrClick = 0


        Operazione = "Nulla"

        ' Only these five ZOOMS values use the two-click window; any other value skips straight to
        ' single-point picking at 888.
        If ZOOMS = "SOVRACCARICHI" Then GoTo 222
        If ZOOMS = "ZOOMFINESTRA" Then GoTo 222
        If ZOOMS = "VINCOLI" Then GoTo 222
        If ZOOMS = "ELEMENTI" Then GoTo 222
        If ZOOMS = "SOVRAPPONIPUNTI" Then GoTo 222

        'Salta Zoom - Non Aperta Nuova Finestra
        GoTo 888

222:
        If Operazione = "DoppioClick" Then GoTo 7777
        ' First corner: it is kept in form-relative pixels by subtracting fixed offsets from the
        ' screen mouse position, the same offsets used by every handler here, so all stored
        ' corners are comparable.
        If PrimoClick = 0 Then
            SecondoClick = -1
            X1m = MousePosition.X - Me.Left - 10
            Y1m = MousePosition.Y - Me.Top - 29

            PrimoClick = -1
            Operazione = "DuringFinestra"
            GoTo 888
        Else
            If PrimoClick = -1 Then
                SecondoClick = 0

                ' The model coordinates are taken from the corners in click order, before the
                ' pixel corners are sorted, which is why XP1 to YP2 need their own sort further
                ' down.
                CoordDaDisASlope(X1m, Y1m, XP1, YP1)

                X2m = MousePosition.X - Me.Left - 10
                Y2m = MousePosition.Y - Me.Top - 29
                CoordDaDisASlope(X2m, Y2m, XP2, YP2)

                ' After these swaps X1m<=X2m and Y1m<=Y2m in pixels, so the rectangle size below
                ' and the drawn box do not depend on the drag direction.
                If X2m < X1m Then
                    AppSing = X2m
                    X2m = X1m
                    X1m = AppSing
                End If
                If Y2m < Y1m Then
                    AppSing = Y2m
                    Y2m = Y1m
                    Y1m = AppSing
                End If

                AltezzaFinestra = Abs(Y2m - Y1m)
                LarghezzaFinestra = Abs(X2m - X1m)
                PrimoClick = 0

                If LavoroMouse = "ZOOMFINESTRA" Then Zoomata()
                If ModoMouse = "SelElem" Or ModoMouse = "SOVRACCARICHI" Then
                    ReDim ElSegnato(NrElem + 1)
                    PC = 0

                    ' Pixel corners are replaced in place by model coordinates rounded through a
                    ' Point, after the same 10-pixel left shift that DoubleClick applies before
                    ' CercaElemento.
                    CoordDaDisASlope(X1m - 10, Y1m, Pto1.X, Pto1.Y)
                    X1m = Pto1.X
                    Y1m = Pto1.Y
                    CoordDaDisASlope(X2m - 10, Y2m, Pto1.X, Pto1.Y)
                    X2m = Pto1.X
                    Y2m = Pto1.Y
                    ' XP1..YP2 come from the corners as clicked, so they are sorted here too.
                    If XP2 < XP1 Then
                        AppSing = XP2 : XP2 = XP1 : XP1 = AppSing
                    End If
                    ' The sort for Y is the reverse of X: YP1 ends as the larger value and acts as
                    ' the top bound. Corners mapping to (2,5) and (6,1) give XP1=2, XP2=6, YP1=5,
                    ' YP2=1.
                    If YP1 < YP2 Then
                        AppSing = YP2 : YP2 = YP1 : YP1 = AppSing
                    End If

                    SuoloComune = 0
                    ' An element counts as boxed only if all eight of its node slots lie inside
                    ' the rectangle; one node outside on any side jumps to Ricicla6 and skips it.
                    For k1 = 1 To NrElem
                        For Nodo = 1 To 8
                            If XP(ELEM(k1, Nodo)) < XP1 Then GoTo Ricicla6
                        Next Nodo
                        For Nodo = 1 To 8
                            If XP(ELEM(k1, Nodo)) > XP2 Then GoTo Ricicla6
                        Next Nodo
                        For Nodo = 1 To 8
                            If YP(ELEM(k1, Nodo)) > YP1 Then GoTo Ricicla6
                        Next Nodo
                        For Nodo = 1 To 8
                            If YP(ELEM(k1, Nodo)) < YP2 Then GoTo Ricicla6
                        Next Nodo

                        '===> L'ELEMENTO È DENTRO!!!!
                        ElSegnato(k1) = -1
                        PC = PC + 1
                        ' SuoloComune keeps the material of the first boxed element and drops to
                        ' 0 as soon as another boxed element differs. Materials 3,3 leave 3;
                        ' materials 3,5 leave 0.
                        If PC = 1 Then SuoloComune = MatElem(k1)
                        If SuoloComune <> MatElem(k1) Then SuoloComune = 0
Ricicla6:
                    Next k1
                    ' Points are marked with the same model-space bounds, but the ReDim at 151
                    ' clears these marks again whenever the point-selection path runs.
                    For k1 = 1 To NrPunti
                        PSS = XP(k1)
                        PZZ = YP(k1)
                        If PSS < XP1 Then GoTo Ricicla7
                        If PSS > XP2 Then GoTo Ricicla7
                        If PZZ > YP1 Then GoTo Ricicla7
                        If PZZ < YP2 Then GoTo Ricicla7
                        PtoSegnato(k1) = -1
Ricicla7:
                    Next k1
                    ' ElementoSegnato is set to the boxed count offset by NrElem: 3 boxed out of
                    ' 20 elements gives 23.
                    ElementoSegnato = PC + NrElem
                    ' For deletion the confirmation form takes over and this overlay is disposed,
                    ' so the rest of the handler only does the DoppioClick bookkeeping at 7777.
                    If LavoroMouse = "CANCELLA" Then
                        SicuroForm.Visible = True
                        SicuroForm.Select()
                        Me.Dispose()

                        GoTo 7777
                    End If
                    If LavoroMouse = "ELEMENTI" Then
                        ChangeElemForm.Visible = True
                        ChangeElemForm.BringToFront()
                    End If
                End If
            End If
        End If

        ' Point marking runs for deletion or in point-selection mode; every other mode jumps to
        ' 443.
        If LavoroMouse = "CANCELLA" Then GoTo 111

        If ModoMouse <> "SelPunto" Then GoTo 443

111:
        ReDim PtoSegnato(NrPunti + 1)

        ' The corners are converted in place, so after this block X1m to Y2m hold model
        ' coordinates and no longer pixels. The test below treats Y1m as the upper bound and Y2m
        ' as the lower one.
        CoordDaDisASlope(X1m, Y1m, X1m, Y1m)
        CoordDaDisASlope(X2m, Y2m, X2m, Y2m)
        For k1 = 1 To NrPunti
            If XP(k1) < X1m Then GoTo Ricicla8
            If XP(k1) > X2m Then GoTo Ricicla8
            If YP(k1) > Y1m Then GoTo Ricicla8
            If YP(k1) < Y2m Then GoTo Ricicla8
            PtoSegnato(k1) = -1
Ricicla8:
        Next k1
        ' Point merging needs exactly two boxed points: Ptop1 gets the first marked index and
        ' PBott2 the last one.
        If ZOOMS = "SOVRAPPONIPUNTI" Then
            PC = 0
            For k1 = 1 To NrPunti
                If PtoSegnato(k1) < -0.5 Then
                    PC = PC + 1
                    If Ptop1 <> 0 Then
                        PBott2 = k1
                    Else
                        Ptop1 = k1
                    End If
                End If
            Next k1
            ' When the first corner's model X is the smaller one, the pair is swapped so that
            ' Ptop1 is the point with the larger X; otherwise Ptop1 stays the lower index.
            If XP1 < XP2 Then
                If XP(Ptop1) < XP(PBott2) Then
                    K1 = Ptop1
                    Ptop1 = PBott2
                    PBott2 = K1
                End If
            End If
            ' With any count other than two, a message is shown and all marks and both indices are
            ' cleared, so nothing is merged.
            If PC <> 2 Then
                MsgBox("WRONG Number of Points! (Correct = 2)")
                ReDim PtoSegnato(NrPunti + 1)
                Ptop1 = 0
                PBott2 = 0
            Else
                ' Merging rewrites every node slot of every element that refers to PBott2 so that
                ' it refers to Ptop1. PBott2 stays in the point list with coordinates set to 0,0.
                For k1 = 1 To NrElem
                    For Nodo = 1 To 8


                        If ELEM(k1, Nodo) = PBott2 Then
                            ELEM(k1, Nodo) = Ptop1
                        End If
                    Next Nodo
                Next k1
                XP(PBott2) = 0
                YP(PBott2) = 0
            End If
        End If
        If ZOOMS = "VINCOLI" Then

            Refresh()
            VincoliForm.BringToFront()
            VincoliForm.Select()
        End If
        ' Every window mode except VINCOLI falls back to Principale here; VINCOLI is reset only in
        ' the Disposed handler, after the restraint form has used it.
        If ZOOMS <> "VINCOLI" Then ZOOMS = "Principale"
443:

        ' The overlay closes itself unless an element or point selection is still under way.
        If ModoMouse <> "SelElem" And ModoMouse <> "SelPunto" Then 'DISEGNA BUH
            Me.Dispose()
        End If


        ' After an element window, the global modes are put back to element editing so that a
        ' later double-click or click opens ChangeElemForm.
        If ModoMouse = "SelElem" And LavoroMouse <> "SOVRACCARICHI" Then
            Operazione = "Nulla"
            ModoMouse = "SelElem"
            LavoroMouse = "ELEMENTI"
            ZOOMS = "ELEMENTI"
            Refresh()
        End If
888:

        'È un NUOVO ELEMENTO
        'PPPPPPEEEEEERRRRRRRR INSERIRE ElementoNUOVO QUA
        If LavoroMouse <> "1Elemento" And LavoroMouse <> "TRIANGOLO" Then GoTo 444 'È Un NUOVO ELEMENTO

        ' Nr4Pti counts the corners picked for a new element; the marks are cleared only when the
        ' first corner is about to be picked.
        If ModoMouse <> "SelPunto" Then GoTo 444
        If Nr4Pti = 0 Then ReDim PtoSegnato(NrPunti + 1)
        Nr4Pti = Nr4Pti + 1

        X1m = MousePosition.X - Me.Left - 10
        Y1m = MousePosition.Y - Me.Top - 29

        ' CercaPunto returns in P1f the index of the point found under the cursor, and 0 when none
        ' is found, as DoubleClick's beep check shows. Each pick fills the next slot of Pto1Grid
        ' to Pto4Grid.
        CercaPunto(X1m, Y1m, P1f)
        If Nr4Pti = 1 Then Pto1Grid = P1f
        If Nr4Pti = 2 Then Pto2Grid = P1f
        If Nr4Pti = 3 Then Pto3Grid = P1f
        If LavoroMouse = "TRIANGOLO" Then
            ' The triangle form opens only once all three corner slots hold a point.
            If Pto1Grid = 0 Or Pto2Grid = 0 Or Pto3Grid = 0 Then
                GoTo 444
            End If
            Elem2Triangoli.Visible = True
            Elem2Triangoli.BringToFront()
            Elem2Triangoli.Select()
        End If

        ' The fourth corner completes the quadrilateral and opens AddElemForm with its accept
        ' button focused.
        If Nr4Pti = 4 Then

            Pto4Grid = P1f
            AddElemForm.Visible = True
            AddElemForm.BringToFront()
            AddElemForm.ButtonAccetta.Enabled = True
            AddElemForm.ButtonAccetta.Select()
        End If
        PtoSegnato(P1f) = -1
        Refresh()

444:
        If LavoroMouse <> "Griglia" Then GoTo 2222

        If ModoMouse <> "SelPunto" Then GoTo 2222
        If Nr4Pti = 0 Then ReDim PtoSegnato(NrPunti + 1)

        X1m = MousePosition.X - Me.Left - 10
        Y1m = MousePosition.Y - Me.Top - 29
        CercaPunto(X1m, Y1m, P1f)

        ' Re-picking corner 1, 2 or 3 is ignored. Re-picking corner 4 keeps the count unchanged,
        ' so with Nr4Pti=4 it goes 3 then back to 4 and reopens AddGridForm.
        If P1f = Pto1Grid Then GoTo 2222
        If P1f = Pto2Grid Then GoTo 2222
        If P1f = Pto3Grid Then GoTo 2222
        If P1f = Pto4Grid Then Nr4Pti = Nr4Pti - 1
        Nr4Pti = Nr4Pti + 1
        PtoSegnato(P1f) = -1
        If Nr4Pti = 1 Then Pto1Grid = P1f
        If Nr4Pti = 2 Then Pto2Grid = P1f
        If Nr4Pti = 3 Then Pto3Grid = P1f
        If Nr4Pti = 4 Then

            Pto4Grid = P1f
            AddGridForm.Visible = True
            AddGridForm.BringToFront()
            AddGridForm.ButtonAccetta.Enabled = True
            AddGridForm.ButtonAccetta.Select()
        End If

2222:
        'È un NUOVO ELEMENTO
7777:
        If Operazione = "DoppioClick" Then
            NrClick -= 1
            Operazione = "Nulla"
        End If
IfConAzioni:
        ' After a completed load window (PrimoClick back to 0) the overlay closes and focus
        ' returns to the load form.
        If ZOOMS = "SOVRACCARICHI" And PrimoClick = 0 Then
            Me.Dispose()
            SovraccarichiForm.BringToFront()
            SovraccarichiForm.Select()
        End If
        If SicuroForm.Visible = True Then SicuroForm.Select()
        If AddPointForm.Visible = True Then AddPointForm.Select()
        ' ChangeElemForm is shown only when no window is half drawn, that is, not between the
        ' first and second click.
        If ZOOMS = "ELEMENTI" And ModoMouse = "SelElem" And LavoroMouse = "ELEMENTI" And PrimoClick <> -1 Then
            ChangeElemForm.Visible = True
            ChangeElemForm.Refresh()


            ChangeElemForm.BringToFront()
            FEAInput.Refresh()
        End If
        Refresh()
Balla:

    End Sub
    Private Sub PianoVirtualeZoom_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Closing the overlay returns focus to FEAInput and repaints it, except in restraint mode,
        ' where ZOOMS is only reset so that the restraint form keeps focus.
        If ZOOMS <> "VINCOLI" Then
            FEAInput.Select()
            FEAInput.Refresh()
        End If
        If ZOOMS = "VINCOLI" Then ZOOMS = "Principale"

    End Sub
    Private Sub PianoVirtualeZoom_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim PC0, Pgrid, I As Integer
        Dim ElDef, XP1 As Single
        ' Every double-click clears the element marks, but point marks survive while corners of a
        ' new element are being collected, because Nr4Pti is then above zero.
        ReDim ElSegnato(NrElem + 1)
        If Nr4Pti = 0 Then ReDim PtoSegnato(NrPunti + 1)
        Operazione = "DoppioClick"
        ' NrClick and PrimoClick are both cleared again at Finite, so a double-click also cancels
        ' a half-drawn window. Operazione left as DoppioClick then swallows the next Click.
        NrClick = 2
        SuoloComune = 0
        X1m = MousePosition.X - Me.Left - 10
        Y1m = MousePosition.Y - Me.Top - 29
        If ModoMouse = "SelPunto" Then
            If Nr4Pti = 0 Then ReDim PtoSegnato(NrPunti + 1)
            CercaPunto(X1m, Y1m, Pgrid)
            ' A double-click on empty space beeps and ends without changing any selection.
            If Pgrid = 0 Then
                Beep()
                GoTo Finite
            End If


            ' Grid corner picking repeats the rules of the Click handler: duplicates of corners 1
            ' to 3 are ignored, and re-picking corner 4 reopens AddGridForm.
            If LavoroMouse = "Griglia" Then
                If Nr4Pti = 0 Then ReDim PtoSegnato(NrPunti + 1)
                X1m = MousePosition.X - Me.Left - 10
                Y1m = MousePosition.Y - Me.Top - 29
                CercaPunto(X1m, Y1m, PC0)
                If PC0 = Pto1Grid Then GoTo Finite
                If PC0 = Pto2Grid Then GoTo Finite
                If PC0 = Pto3Grid Then GoTo Finite
                If PC0 = Pto4Grid Then Nr4Pti = Nr4Pti - 1
                Nr4Pti = Nr4Pti + 1
                PtoSegnato(PC0) = -1
                If Nr4Pti = 1 Then Pto1Grid = PC0
                If Nr4Pti = 2 Then Pto2Grid = PC0
                If Nr4Pti = 3 Then Pto3Grid = PC0
                If Nr4Pti = 4 Then

                    Pto4Grid = PC0

                    AddGridForm.Visible = True
                    AddGridForm.BringToFront()
                    AddGridForm.ButtonAccetta.Enabled = True
                    AddGridForm.ButtonAccetta.Select()
                End If

                Refresh()
                GoTo Finite
            End If 'Fine Selezione Nuovo Elemento PerGrid()

            If LavoroMouse = "1Elemento" Then
                If ModoMouse <> "SelPunto" Then GoTo 121

                If Nr4Pti = 0 Then ReDim PtoSegnato(NrPunti + 1)

                X1m = MousePosition.X - Me.Left - 10
                Y1m = MousePosition.Y - Me.Top - 29
                CercaPunto(X1m, Y1m, PC0)
                ' A point already used as a corner is not counted again, but it is still marked.
                ' If four corners are already held, AddElemForm is opened once more.
                If PC0 = Pto1Grid Or PC0 = Pto2Grid Or PC0 = Pto3Grid Or PC0 = Pto4Grid Then GoTo 122 'NO
                Nr4Pti = Nr4Pti + 1
                If Nr4Pti = 1 Then Pto1Grid = PC0
                If Nr4Pti = 2 Then Pto2Grid = PC0
                If Nr4Pti = 3 Then Pto3Grid = PC0
122:
                If Nr4Pti = 4 Then

                    Pto4Grid = PC0

                    AddElemForm.Visible = True
                    AddElemForm.BringToFront()
                    AddElemForm.ButtonAccetta.Enabled = True
                    AddElemForm.ButtonAccetta.Select()

                End If
                PtoSegnato(PC0) = -1
                Refresh()
            End If
121:

            ' Triangle mode 1 fills Pto1Tria to Pto3Tria in order and mirrors each into the
            ' matching grid slot. The third pick opens Elem2Triangoli, and any later pick only
            ' re-marks points.
            If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 1 Then
                PtoSegnato(Pgrid) = -1
                If Pto1Tria <> 0 Then PtoSegnato(Pto1Tria) = -1
                If Pto2Tria <> 0 Then PtoSegnato(Pto2Tria) = -1
                If Pto1Tria = 0 Then
                    Pto1Tria = Pgrid
                    Pto1Grid = Pgrid
                Else
                    If Pto2Tria = 0 Then
                        Pto2Tria = Pgrid
                        Pto2Grid = Pgrid
                    Else
                        If Pto3Tria = 0 Then
                            Pto3Tria = Pgrid
                            Pto3Grid = Pgrid
                            Elem2Triangoli.Visible = True
                            Elem2Triangoli.BringToFront()
                        End If
                    End If
                End If
            End If

            ' With no element under construction, the double-clicked point becomes the single
            ' highlighted point.
            If Nr4Pti = 0 Then
                PtoSegnato(Pgrid) = -1
                PuntoEvidente = Pgrid
            End If
            If LavoroMouse = "TRIANGOLO" Then
                FEAInput.Refresh()
            End If
            ' CambiaXY remembers the picked point for ChangeXY and turns node display on before
            ' showing that form.
            If LavoroMouse = "CambiaXY" Then
                PuntoCambiando = Pgrid
                PuntoEvidente = Pgrid
                PtoSegnato(Pgrid) = -1
                Me.Refresh()
                ChangeXY.Visible = True
                ChangeXY.BringToFront()
                ChangeXY.Refresh()
                VisNodi = "SI"
            End If
        End If
        If ModoMouse = "SelElem" Then
            Operazione = "DoppioClick"
            If ZOOMS = "ELEMENTI" And ModoMouse = "SelElem" And LavoroMouse = "ELEMENTI" Then
                ' Element picks use the same 10-pixel left shift as the window selection.
                ' CercaElemento returns 0 when no element lies under the cursor.
                CoordDaDisASlope(X1m - 10, Y1m, XP1, ElDef)
                CercaElemento(I, XP1, ElDef)
                ElementoSegnato = I
                If ElementoSegnato = 0 Then
                    Beep()
                    GoTo Finite
                End If
                ChangeElemForm.Visible = True
                ChangeElemForm.Refresh()
                ChangeElemForm.BringToFront()

            End If
        End If

        ' TipoTriangolo values of 2 or more mean an existing element is split: only elements whose
        ' TipoEl is 0 are accepted.
        If LavoroMouse = "TRIANGOLO" And TipoTriangolo >= 1.5 Then
            CoordDaDisASlope(X1m - 10, Y1m, XP1, ElDef)
            CercaElemento(I, XP1, ElDef)
            ElementoSegnato = I
            ElSegnato(ElementoSegnato) = -1
            ElemInAnalisi = ElementoSegnato
            If TipoEl(ElemInAnalisi) <> 0 Then
                MsgBox("This type of element can't be divided")
                GoTo Finite
            End If
            ' Node slots 1, 3, 5 and 7 are the four nodes taken as the element's grid corners.
            Pto1Grid = ELEM(ElementoSegnato, 1)
            Pto2Grid = ELEM(ElementoSegnato, 3)
            Pto3Grid = ELEM(ElementoSegnato, 5)
            Pto4Grid = ELEM(ElementoSegnato, 7)
            PtoSegnato(Pto1Grid) = -1
            PtoSegnato(Pto2Grid) = -1
            PtoSegnato(Pto3Grid) = -1
            PtoSegnato(Pto4Grid) = -1
            Refresh()

            FEAInput.Refresh()
            If ElementoSegnato = 0 Then
                Beep()
                GoTo Finite
            End If

            Elem2Triangoli.Visible = True
            Elem2Triangoli.BringToFront()
        End If

        ' The load, deletion and subdivision modes share one pattern: find the element under the
        ' cursor, beep on 0, otherwise open the form for that action.
        If ModoMouse = "SelElem" And LavoroMouse = "SOVRACCARICHI" Then
            CoordDaDisASlope(X1m - 10, Y1m, XP1, ElDef)
            CercaElemento(I, XP1, ElDef)
            ElementoSegnato = I
            If ElementoSegnato = 0 Then
                Beep()
                GoTo Finite
            End If

            SovraccarichiForm.BringToFront()
            SovraccarichiForm.Select()

        End If

        If ModoMouse = "SelElem" And LavoroMouse = "CANCELLA" And ZOOMS = "ELEMENTI" Then
            CoordDaDisASlope(X1m - 10, Y1m, XP1, ElDef)
            CercaElemento(I, XP1, ElDef)
            ElementoSegnato = I
            If ElementoSegnato = 0 Then
                Beep()
                GoTo Finite
            End If
            SicuroForm.Visible = True
            SicuroForm.Select()
        End If
        If ModoMouse = "SelElem" And LavoroMouse = "DIVIDIELEMENTI" Then
            CoordDaDisASlope(X1m - 10, Y1m, XP1, ElDef)
            CercaElemento(I, XP1, ElDef)
            ElementoSegnato = I
            If ElementoSegnato = 0 Then
                Beep()
                GoTo Finite
            End If

            FormMoreRowCols.Visible = True
            FormMoreRowCols.Select()
        End If
' Finite is reached by every path, so both click counters are always zero when the double-click
' handler returns.
Finite:
        NrClick = 0
        PrimoClick = 0
    End Sub
    Private Sub PianoVirtualeZoom_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' The rubber band is updated only in the window modes and only between the first and
        ' second click, and never during double-click handling.
        If NrClick > 0 Then Exit Sub 'Salta Zoom - Doppio Click
        If Operazione = "DoppioClick" Then Exit Sub 'Salta Zoom - Doppio Click
        If ZOOMS = "ZOOMFINESTRA" Then GoTo 333
        If ZOOMS = "VINCOLI" Then GoTo 333
        If ZOOMS = "ELEMENTI" Then GoTo 333
        If ZOOMS = "SOVRACCARICHI" Then GoTo 333
        If ZOOMS = "SOVRAPPONIPUNTI" Then GoTo 333
        Exit Sub
333:
        If PrimoClick = -1 Then
            ' The moving corner is stored unsorted in pixels; Paint draws the box from these raw
            ' corners on every move.
            X2m = MousePosition.X - Me.Left - 10
            Y2m = MousePosition.Y - Me.Top - 29
            Refresh()
        End If

    End Sub
    Private Sub PianoVirtualeZoom_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim k1 As Integer
        Dim CC As Color
        Dim Pto1, Pto6, Pto5 As Point
        ' The form size is published for other code on each paint. With a single point in the
        ' model, only that point is drawn, at the model position of the form centre.
        LarghezzaForm = Me.Width
        AltezzaForm = Me.Height

        If NrPunti = 1 Then
            CoordDaDisASlope(LarghezzaForm / 2, AltezzaForm / 2, Pto1.X, Pto1.Y)
            DisegnaBIGPunto(e.Graphics, Color.Blue, Pto1.X, Pto1.Y)
        Else

            CC = Color.Black
            ' The slope check draws once, and LavoroMouse is then set to a blank so later repaints
            ' do not run it again.
            If LavoroMouse = "CHCKSLOPE" Then Controlla(e.Graphics)
            If LavoroMouse = "CHCKSLOPE" Then LavoroMouse = " "


            If ZOOMS = "ZOOMFINESTRA" Then GoTo 1111
            If ZOOMS = "VINCOLI" Then GoTo 1111
            If ZOOMS = "SOVRACCARICHI" Then GoTo 1111
            If ZOOMS = "SOVRAPPONIPUNTI" Then GoTo 1111
            ' The selection box is drawn in every window mode, and in element mode only when no
            ' double-click is in progress.
            If ZOOMS = "ELEMENTI" And Operazione <> "DoppioClick" Then GoTo 1111
            GoTo 2222
1111:       DisegnaRiquadro(e.Graphics, X1m, Y1m, X2m, Y2m)
            If ZOOMS = "SOVRAPPONIPUNTI" Then
                ' A sum of zero for the four corners is taken as no window yet, and painting stops
                ' here.
                If X1m + Y1m + X2m + Y2m = 0 Then GoTo 79
                Pto5.X = X1m
                Pto5.Y = Y1m
                ' The arrow runs from the first corner two thirds of the way to the second: X1m=0
                ' and X2m=90 give Pto6.X=60.
                Pto6.X = X1m + (X2m - X1m) / 3 * 2
                Pto6.Y = Y1m + (Y2m - Y1m) / 3 * 2
                DisegnaLinea(e.Graphics, Pto5, Pto6, Color.Blue, 3)
                ' The arrow head is a short stroke 20 pixels back toward the first corner and 10
                ' pixels up or down. Dragging right and down puts it at (Pto6.X-20, Pto6.Y-10).
                Pto1.Y = Pto6.Y + 10
                If X2m < X1m Then Pto1.X = Pto6.X + 20
                If X2m > X1m Then Pto1.X = Pto6.X - 20
                If Y2m > Y1m Then Pto1.Y = Pto6.Y - 10
                DisegnaLinea(e.Graphics, Pto6, Pto1, Color.Blue, 3)
            End If
2222:
            ' While a window is being dragged, numbering and marked points are skipped to keep the
            ' repaint on each mouse move light.
            If Operazione = "DuringFinestra" Then GoTo 3333

            If VisNumElementi = "SI" Then NumeraElementi(e.Graphics)
            If VisNumNodi = "SI" Then NumeraNodi(e.Graphics)

            'Visualizza Punti che servono per NUOVO ELEMENTO
            '-------------INSERISCI PUNTI ELEMENTO GRID-LINEA
            If ZOOMS = "VINCOLI" Then GoTo 775
            ' Marked points are drawn only for restraints, new grids or elements, and coordinate
            ' changes.
            If LavoroMouse <> "Griglia" And LavoroMouse <> "1Elemento" And LavoroMouse <> "CambiaXY" Then GoTo 3333
775:
            For k1 = 1 To NrPunti
                If PtoSegnato(k1) = -1 Then DisegnaPuntoVirt(e.Graphics, Color.Red, XP(k1), YP(k1))
            Next k1

        End If
3333:
        ' The collected corners of a new element or grid are drawn in red on top of everything
        ' else, but only while Nr4Pti is above zero.
        If Nr4Pti = 0 Then GoTo 79
        CC = Color.Red

        If LavoroMouse = "TRIANGOLO" Then
            CC = Color.Red
        End If
        If Pto1Grid <> 0 Then DisegnaPuntoVirt(e.Graphics, CC, XP(Pto1Grid), YP(Pto1Grid))
        If Pto2Grid <> 0 Then DisegnaPuntoVirt(e.Graphics, CC, XP(Pto2Grid), YP(Pto2Grid))
        If Pto3Grid <> 0 Then DisegnaPuntoVirt(e.Graphics, CC, XP(Pto3Grid), YP(Pto3Grid))
        If Pto4Grid <> 0 Then DisegnaPuntoVirt(e.Graphics, CC, XP(Pto4Grid), YP(Pto4Grid))
79:
    End Sub

    Private Sub PianoVirtualeZoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The overlay takes FEAInput's exact bounds, so form-relative pixels here and in FEAInput
        ' refer to the same drawing.
        Top = FEAInput.Top
        Left = FEAInput.Left
        Width = FEAInput.Width
        Height = FEAInput.Height
        Me.Select()
    End Sub

    ''' <summary>
    ''' Each of the four top menu items does nothing except call AzzeraGraficaAttiva.
    ''' </summary>
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem.Click
        AzzeraGraficaAttiva()
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        AzzeraGraficaAttiva()
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        AzzeraGraficaAttiva()
    End Sub

    Private Sub ActionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionToolStripMenuItem.Click
        AzzeraGraficaAttiva()
    End Sub

    Private Sub PianoVirtualeZoom_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' Moving the overlay drags FEAInput with it, which keeps the two forms aligned as Load set
        ' them.
        FEAInput.Top = Me.Top
        FEAInput.Left = Me.Left
    End Sub
End Class
