''' <summary>
''' Edits a finite-element mesh held in shared arrays and keeps its on-screen view in step. ELEM
''' gives eight node numbers per element: corners in columns 1, 3, 5 and 7, and mid-side nodes in 2,
''' 4, 6 and 8. XP and YP hold node coordinates, and LIBERTA holds two X/Y freedom flags per node.
''' Mouse picks set -1 in ElSegnato or PtoSegnato, and those marks then drive bulk deletion,
''' constraint setting, row and column highlighting, and splitting of marked strips of elements. The
''' zoom routines adjust OffsX, OffsY, FattMagnify and FattScalaDis together, and several routines
''' repaint FEAInput after changing marks.
''' </summary>
Module ModVisual
    Public Primavolta As String
    Public ValorePrecInt As Integer, ValPrecSin As Single
    Public SuoloComune As Integer
    Public ConfermaAzione As String
    Public TipoDivisioni As String
    ''' <summary>
    ''' Set by EvidenziaColonne and EvidenziaRighe to the number of elements marked by their last
    ''' walk, counting the starting element.
    ''' </summary>
    Public ElemInAnalisi As Integer
    ''' <summary>
    ''' ElSegnato is indexed by element number and PtoSegnato by node number. A nonzero entry means
    ''' marked, and the pick routines store -1. The delete routines resize these arrays with ReDim,
    ''' which clears every mark.
    ''' </summary>
    Public ElSegnato(), PtoSegnato() As Integer

    Public Sub AnnullaOpzioni()
        '-------------------------------------------------------------------------
        'ATTENZIONE, per modificare il set improvvisamente, questa routine va
        'chiamata cliccando su un'area vuota, altrimenti non funziona nulla
        '-------------------------------------------------------------------------
        ZOOMS = "Principale"
        ' "Principale" matches none of the four constraint modes that DisponiOperazioneZoom acts
        ' on. Operazione "Nulla" stops OldCercaElemento from treating the next pick as a
        ' double-click unmark.
        LavoroMouse = "Principale"
        ModoMouse = ""
        Operazione = "Nulla"
    End Sub

    ''' <summary>
    ''' Removes every element whose ElSegnato entry is nonzero, keeping the remaining elements in
    ''' their original order, and finally clears all element marks.
    ''' </summary>
    Public Sub CancellaPiuElementi()
        Dim El As Integer, EspImp As Integer
        Dim A As Integer, i As Integer

        EspImp = 0

        Do
            ' A marked last element needs no shifting: lowering NrElem drops it, and the next pass
            ' tests the new last element.
            If ElSegnato(NrElem) <> 0 Then
                NrElem = NrElem - 1
            Else

                ' Otherwise the first marked element is overwritten by moving every later element,
                ' with its type, material and load values, down one slot.
                For El = 1 To NrElem
                    If ElSegnato(El) <> 0 Then
                        For A = El To NrElem - 1 Step 1
                            For i = 1 To 8
                                ELEM(A, i) = ELEM(A + 1, i)
                                PtoSegnato(ELEM(A, i)) = PtoSegnato(ELEM(A + 1, i))
                            Next
                            TipoEl(A) = TipoEl(A + 1)
                            MatElem(A) = MatElem(A + 1)
                            Sovracc1V(A) = Sovracc1V(A + 1)
                            Sovracc2V(A) = Sovracc2V(A + 1)


                            Sovracc1H(A) = Sovracc1H(A + 1)
                            Sovracc2H(A) = Sovracc2H(A + 1)
                        Next
                        ' The marks are shifted in the same way so that each mark still belongs to
                        ' the element it was set on.
                        For A = El To NrElem - 1 Step 1
                            ElSegnato(A) = ElSegnato(A + 1)
                        Next A
                        EspImp = EspImp + 1
                        ' The scan restarts from 1 because the shift may have moved another marked
                        ' element into slot El. NrElem is not lowered here, so the count removed
                        ' this way is kept in EspImp and subtracted after the loop.
                        Continue Do
                    End If
                Next El
                ' Reached only when no element up to NrElem is still marked.
                Exit Do
            End If

        Loop
        ' Example: with four elements and marks on 2 and 4, the first pass drops element 4 (NrElem
        ' becomes 3). The next pass moves 3 into 2 (EspImp becomes 1), and the final pass finds no
        ' mark, leaving NrElem = 2.
        NrElem = NrElem - EspImp
        ReDim ElSegnato(NrElem + 1)
        End Sub

    ''' <summary>
    ''' Removes marked nodes that no element refers to, compacting coordinates and freedom flags and
    ''' renumbering element connectivity. Marked nodes that are still in use are kept, and all node
    ''' marks are cleared at the end.
    ''' </summary>
    Public Sub CancellaPiuPunti()
        Dim A As Integer, i As Integer, i1 As Integer, El As Integer
        Dim EspPunti As Integer
        EspPunti = 0
        Do
            ' First, trailing marked nodes are dropped just by lowering NrPunti. This stops at the
            ' first trailing node that is unmarked or still used by an element.
            If PtoSegnato(NrPunti) <> 0 Then
                For A = 1 To NrElem
                    For i = 1 To 8
                        If ELEM(A, i) = NrPunti Then
                            GoTo UsciFuori
                        End If
                    Next
                Next
                NrPunti = NrPunti - 1
            Else
                GoTo UsciFuori
            End If
        Loop
UsciFuori:
        Do
            ' The scan stops before NrPunti because the last node was already settled by the first
            ' loop.
            For A = 1 To NrPunti - 1
                If PtoSegnato(A) <> 0 Then
                    For El = 1 To NrElem
                        For i = 1 To 8
                            If ELEM(El, i) = A Then
                                ' A node used by any element is skipped, so deleting it cannot
                                ' leave an element pointing at a missing node.
                                GoTo UsciFuori2
                            End If
                        Next
                    Next
                    ' Every later node moves down one slot, together with its X/Y constraint
                    ' flags.
                    For i1 = A To NrPunti - 1
                        XP(i1) = XP(i1 + 1)
                        YP(i1) = YP(i1 + 1)
                        LIBERTA(i1, 1) = LIBERTA(i1 + 1, 1)
                        LIBERTA(i1, 2) = LIBERTA(i1 + 1, 2)
                    Next
                    For i1 = A To NrPunti - 1
                        PtoSegnato(i1) = PtoSegnato(i1 + 1)
                    Next
                    PtoSegnato(NrPunti) = 0


                    ' No element refers to A itself, so lowering every reference at or above A
                    ' points each element to the new slot of its moved node. For example, a
                    ' reference to node 5 becomes 4 after node 2 is removed.
                    For El = 1 To NrElem
                        For i = 1 To 8
                            If ELEM(El, i) >= A Then ELEM(El, i) = ELEM(El, i) - 1
                        Next
                    Next

                    EspPunti = EspPunti + 1
                    ' Jumping to the end of the Do restarts the scan from node 1 on the compacted
                    ' arrays.
                    GoTo UsciFuori3
                End If
UsciFuori2:
            Next A
            Exit Do
UsciFuori3:
        Loop

        ' Nodes removed in the first loop were already subtracted, so only the shifted deletions
        ' are taken off here.
        NrPunti = NrPunti - EspPunti
        ReDim PtoSegnato(NrPunti + 1)
    End Sub

    ''' <summary>
    ''' Moves only the eight connectivity columns of every element after Elemento down one slot.
    ''' NrElem, the marks and the other per-element arrays are left unchanged here.
    ''' </summary>
    Public Sub CancellaUnElemento(ByVal Elemento)
        Dim El As Integer, i As Integer, A As Integer
        El = CInt(Elemento)
        For A = El To NrElem - 1
            For i = 1 To 8
                ELEM(A, i) = ELEM(A + 1, i)
            Next
        Next
    End Sub

    ''' <summary>
    ''' For each element, the quad area is split as triangles 1-3-5 and 1-5-7. This is compared with
    ''' the sum of the four triangles that the click forms with the edges 1-3, 3-5, 5-7 and 7-1.
    ''' </summary>
    Public Sub CercaElemento(ByRef Elemento, ByVal XP0, ByVal YP0)
        '--------------------------------------------------------------------------
        'Cerca l'Elemento più vicino a quello richiesto
        '--------------------------------------------------------------------------
        Dim Area1 As Double, Area2 As Double, Area3 As Double, Area4 As Double, Area As Double, AreaTot As Double
        Dim x1 As Double, y1 As Double, x2 As Double, y2 As Double, x3 As Double, y3 As Double
        Dim ELProssimo As Integer
        Dim DistMinima As Single
        Dim El As Integer

        DistMinima = 100000
        ELProssimo = 0
        For El = 1 To NrElem
            x1 = XP(ELEM(El, 1))
            y1 = YP(ELEM(El, 1))
            x2 = XP(ELEM(El, 3))
            y2 = YP(ELEM(El, 3))
            x3 = XP(ELEM(El, 5))
            y3 = YP(ELEM(El, 5))
            Erone(x1, y1, x2, y2, x3, y3, Area1)

            x1 = XP(ELEM(El, 1))
            y1 = YP(ELEM(El, 1))
            x2 = XP(ELEM(El, 5))
            y2 = YP(ELEM(El, 5))
            x3 = XP(ELEM(El, 7))
            y3 = YP(ELEM(El, 7))
            Erone(x1, y1, x2, y2, x3, y3, Area2)

            ' AreaTot is the element's own area from its corner nodes. It does not depend on the
            ' click.
            AreaTot = Area1 + Area2

            x1 = CDbl(XP0)
            y1 = CDbl(YP0)
            x2 = XP(ELEM(El, 1))
            y2 = YP(ELEM(El, 1))
            x3 = XP(ELEM(El, 3))
            y3 = YP(ELEM(El, 3))
            Erone(x1, y1, x2, y2, x3, y3, Area1)

            x1 = CDbl(XP0)
            y1 = CDbl(YP0)
            x2 = XP(ELEM(El, 3))
            y2 = YP(ELEM(El, 3))
            x3 = XP(ELEM(El, 5))
            y3 = YP(ELEM(El, 5))
            Erone(x1, y1, x2, y2, x3, y3, Area2)

            x1 = CDbl(XP0)
            y1 = CDbl(YP0)
            x2 = XP(ELEM(El, 5))
            y2 = YP(ELEM(El, 5))
            x3 = XP(ELEM(El, 7))
            y3 = YP(ELEM(El, 7))
            Erone(x1, y1, x2, y2, x3, y3, Area3)

            x1 = CDbl(XP0)
            y1 = CDbl(YP0)
            x2 = XP(ELEM(El, 1))
            y2 = YP(ELEM(El, 1))
            x3 = XP(ELEM(El, 7))
            y3 = YP(ELEM(El, 7))
            Erone(x1, y1, x2, y2, x3, y3, Area4)


            ' For a click inside a convex element the four triangles tile it, so Area equals
            ' AreaTot; outside, Area is larger. Example: for the unit square, the click (0.5, 0.5)
            ' gives 4 × 0.25 = 1 (difference 0), while (2, 0.5) gives 0.25 + 0.5 + 0.25 + 1 = 2
            ' (difference 1).
            Area = Area1 + Area2 + Area3 + Area4


            ' The comparison is strict, so among equal differences the lowest-numbered element
            ' wins. If no element qualifies, ELProssimo stays 0 and slot 0 of ElSegnato is marked.
            If Math.Abs(Area - AreaTot) < DistMinima And Area <> 0 Then
                DistMinima = Math.Abs(Area - AreaTot)
                ELProssimo = El
            End If


        Next
        Elemento = ELProssimo
        ElSegnato(Elemento) = -1
        If LavoroMouse <> "TRIANGOLO" Then FEAInput.Refresh()
    End Sub
    ''' <summary>
    ''' Tests the click against the lines through each element's four edges in turn. The first
    ''' element that passes all four tests is taken and the loop ends. If none passes, Elemento
    ''' keeps the value it was passed in.
    ''' </summary>
    Public Sub OldCercaElemento(ByRef Elemento, ByVal XP0, ByVal YP0)
        Dim A As Single, sy As Single, sx As Single
        Dim Q As Single, Mx As Single, Myy As Single
        Dim q1 As Single, q2 As Single
        Dim El As Integer

        For El = 1 To NrElem
            ' RIGA QSI E QDX
            sy = YP(ELEM(El, 1))
            q1 = YP(ELEM(El, 3))
            sx = XP(ELEM(El, 1))
            q2 = XP(ELEM(El, 3))
            ' For a non-vertical edge, the click is projected onto the edge line along the
            ' perpendicular (slope -1/A). q2 becomes the X of that foot, and a click left of it
            ' rejects the element.
            If q2 - sx <> 0 Then A = (q1 - sy) / (q2 - sx)
            ' caso particolare con verifica retta verticale
            If q2 - sx = 0 Then
                If XP0 < sx Then GoTo UsciFuori1
            Else
                Q = sy - A * sx
                Mx = (-1) / A
                Myy = YP0 - Mx * XP0
                q2 = (Myy - Q) / (A - Mx)
                ' Any failed test jumps to the labels stacked at the loop end, which move straight
                ' on to the next element.
                If XP0 < q2 Then GoTo UsciFuori1
            End If
            'RIGA QSX E CENTRO
            sy = YP(ELEM(El, 3))
            q1 = YP(ELEM(El, 5))
            sx = XP(ELEM(El, 3))
            q2 = XP(ELEM(El, 5))
            A = (q1 - sy) / (q2 - sx)
            ' caso particolare con verifica retta orizzontale
            If A = 0 Then
                If YP0 > q1 Then GoTo UsciFuori2
            Else
                Q = sy - A * sx
                Mx = (-1) / A
                Myy = YP0 - Mx * XP0
                q2 = (Myy - Q) / (A - Mx)
                ' Q makes the line pass through (sx, sy), so q1 here evaluates to the line's
                ' height at sx, and the click's Y is compared with it.
                q1 = A * sx + Q
                If YP0 > q1 Then GoTo UsciFuori2
            End If
            'DAL CENTRO AL CENTRODX
            sy = YP(ELEM(El, 5))
            q1 = YP(ELEM(El, 7))
            sx = XP(ELEM(El, 5))
            q2 = XP(ELEM(El, 7))
            If q2 - sx <> 0 Then A = (q1 - sy) / (q2 - sx)
            ' caso particolare con verifica retta verticale
            If q2 - sx = 0 Then
                If XP0 > sx Then GoTo UsciFuori3
            Else
                Q = sy - A * sx
                Mx = (-1) / A
                Myy = YP0 - Mx * XP0
                q2 = (Myy - Q) / (A - Mx)
                If XP0 > q2 Then GoTo UsciFuori3
            End If
            'RIGA CENTRO E QDX
            sy = YP(ELEM(El, 1))
            q1 = YP(ELEM(El, 7))
            sx = XP(ELEM(El, 1))
            q2 = XP(ELEM(El, 7))
            A = (q1 - sy) / (q2 - sx)
            ' caso particolare con verifica retta orizzontale
            If A = 0 Then
                If YP0 < q1 Then GoTo UsciFuori4
            End If
            Q = sy - A * sx
            Mx = (-1) / A
            Myy = YP0 - Mx * XP0
            q2 = (Myy - Q) / (A - Mx)
            q1 = A * sx + Q
            If YP0 < q1 Then GoTo UsciFuori4
            Elemento = El
            Exit For
UsciFuori1:
UsciFuori2:
UsciFuori3:
UsciFuori4:
        Next El
        ElementoSegnato = Elemento
        ' A double-click on an element that is already marked unmarks it. Any other pick marks it.
        If Operazione = "DoppioClick" And ElSegnato(Elemento) = -1 Then
            ElSegnato(Elemento) = 0
        Else
            ElSegnato(Elemento) = -1
        End If
        If LavoroMouse <> "TRIANGOLO" Then FEAInput.Refresh()
    End Sub


    ''' <summary>
    ''' Returns in Punto the first node, in index order, that lies within a square box around the
    ''' click. That node is marked. Punto is 0 only when there are no nodes.
    ''' </summary>
    Public Sub CercaPunto(ByVal XClic, ByVal YClic, ByRef Punto)
        Dim i As Integer, DeltaX As Single, DeltaY As Single
        Dim DistMax As Single = 0.025

        ' With fewer than five nodes the box starts at 0.75 instead of 0.025, so a sparse model is
        ' easier to hit.
        If NrPunti < 5 Then DistMax = 0.75


        ' The click is handed to CoordDaDisASlope, and the DeltaX and DeltaY it returns are
        ' compared with the XP and YP node coordinates.
        CoordDaDisASlope(XClic, YClic, DeltaX, DeltaY)
        Do
            Punto = 0
            For i = 1 To NrPunti
                ' The first node inside the box is taken, not the nearest one. Once the box has
                ' grown, a lower-numbered node farther away can therefore win over a closer one.
                If Math.Abs(DeltaX - XP(i)) < DistMax And Math.Abs(DeltaY - YP(i)) < DistMax Then
                    Punto = i
                    PtoSegnato(i) = -1
                    Exit For
                End If
            Next
            ' The box doubles until some point falls inside it (0.025, 0.05, 0.1, ...); with no
            ' points, Punto stays 0.
            If Punto = 0 And NrPunti > 0 Then DistMax = 2 * DistMax Else Exit Do
        Loop

        If NrPunti = 1 Then Punto = 1
    End Sub

    ''' <summary>
    ''' Despite its name, applies the constraint chosen by LavoroMouse to every marked node. LIBERTA
    ''' column 1 is X and column 2 is Y, with 0 fixing the direction and 1 leaving it free. Any
    ''' other mode returns without changes.
    ''' </summary>
    Public Sub DisponiOperazioneZoom()
        Dim p As Integer

        If LavoroMouse = "VincoloX" Then GoTo SottoZoom
        If LavoroMouse = "VincoloY" Then GoTo SottoZoom
        If LavoroMouse = "VincoloXY" Then GoTo SottoZoom
        If LavoroMouse = "NoVincolo" Then GoTo SottoZoom

        Exit Sub
SottoZoom:
        For p = 1 To NrPunti
            If PtoSegnato(p) Then
                If LavoroMouse = "VincoloX" Then
                    LIBERTA(p, 1) = 0 : LIBERTA(p, 2) = 1
                End If
                ' X is zeroed for every marked node. The VincoloY and NoVincolo branches below set
                ' it back to 1, so each mode still ends with its own pair of flags.
                LIBERTA(p, 1) = 0
                If LavoroMouse = "VincoloY" Then
                    LIBERTA(p, 1) = 1 : LIBERTA(p, 2) = 0
                End If
                If LavoroMouse = "VincoloXY" Then
                    LIBERTA(p, 1) = 0 : LIBERTA(p, 2) = 0
                End If
                If LavoroMouse = "NoVincolo" Then
                    LIBERTA(p, 1) = 1 : LIBERTA(p, 2) = 1
                End If
            End If
        Next p
    End Sub

    ''' <summary>
    ''' Splits each marked element with TipoEl = 0 across its midline 4-8. The element keeps the
    ''' half on edge 1-3, and the half on edge 5-7 goes to a new element. New nodes are written to
    ''' the top NuoviPunti node indices and new elements to the last NuoviElementi element slots, so
    ''' NrPunti and NrElem must already include them.
    ''' </summary>
    Public Sub DividiColonne(ByVal ElIncrocio As Integer, ByVal NuoviElementi As Integer, ByVal NuoviPunti As Integer)
        Dim E As Integer, el0 As Integer, cont As Integer, i As Integer, mat As Integer
        Dim Pto1 As Integer, Pto2 As Integer, Pto3 As Integer
        Dim Dimensione As Integer
        Dim ElRif1 As Integer
        Dim k As Integer

        k = 0
        i = 0
        cont = 0
        Dimensione = NrPunti - NuoviPunti

        ' Marked elements with nonzero TipoEl are not split. They are counted in cont, which
        ' shifts the numbering of the new nodes.
        For E = 1 To NrElem
            If ElSegnato(E) Then
                If el0 = 0 Then el0 = E
                If TipoEl(E) Then
                    ElRif1 = E
                    cont = cont + 1
                Else
                    mat = MatElem(E)

                    i = i + 1
                    Pto1 = ELEM(E, 5)
                    Pto2 = ELEM(E, 6)
                    Pto3 = ELEM(E, 7)



                    ' The old mid-side nodes 4 and 8 become the kept element's new corners 5 and
                    ' 7. The old nodes 5, 6 and 7 were saved beforehand for the new element.
                    k = ELEM(E, 4)
                    ELEM(E, 5) = k
                    k = ELEM(E, 8)
                    ELEM(E, 7) = k

                    ' The first split element creates its three new mid-side nodes 4, 8 and 6 at
                    ' consecutive indices just above the original node count.
                    If i <= 1 Then
                        Dimensione = NrPunti - NuoviPunti + i

                        k = Dimensione

                        ELEM(E, 4) = k
                        XP(k) = (XP(ELEM(E, 3)) + XP(ELEM(E, 5))) / 2
                        YP(k) = (YP(ELEM(E, 3)) + YP(ELEM(E, 5))) / 2
                        k = Dimensione + 1
                        ELEM(E, 8) = k
                        XP(k) = (XP(ELEM(E, 1)) + XP(ELEM(E, 7))) / 2
                        YP(k) = (YP(ELEM(E, 1)) + YP(ELEM(E, 7))) / 2
                        k = Dimensione + 2
                        ELEM(E, 6) = k
                        XP(k) = (XP(ELEM(E, 5)) + XP(ELEM(E, 7))) / 2
                        YP(k) = (YP(ELEM(E, 5)) + YP(ELEM(E, 7))) / 2
                    End If
                    If i > 1 Then
                        k = NrPunti - NuoviPunti + 1 + 2 * (i - 1) + cont / 2
                        ' Later elements reuse node 8 of the element before them as their own node
                        ' 4. Each such element adds two new nodes, with node 8 copying the
                        ' constraint flags of corner 7.
                        ELEM(E, 4) = ELEM(E - 1, 8)
                        k = k + 1
                        ELEM(E, 8) = k
                        XP(k) = (XP(ELEM(E, 1)) + XP(ELEM(E, 7))) / 2
                        YP(k) = (YP(ELEM(E, 1)) + YP(ELEM(E, 7))) / 2
                        LIBERTA(k, 1) = LIBERTA(ELEM(E, 7), 1)
                        LIBERTA(k, 2) = LIBERTA(ELEM(E, 7), 2)
                    End If
                    If i > 1 Then
                        k = k + 1
                        ELEM(E, 6) = k
                        XP(k) = (XP(ELEM(E, 5)) + XP(ELEM(E, 7))) / 2
                        YP(k) = (YP(ELEM(E, 5)) + YP(ELEM(E, 7))) / 2
                    End If

                    ' The new element takes the kept element's new side 7-6-5 as its side 1-2-3
                    ' and the saved old side 5-6-7 as its own.
                    ELEM(NrElem - NuoviElementi + i, 1) = ELEM(E, 7)
                    ELEM(NrElem - NuoviElementi + i, 2) = ELEM(E, 6)
                    ELEM(NrElem - NuoviElementi + i, 3) = ELEM(E, 5)

                    ELEM(NrElem - NuoviElementi + i, 5) = Pto1
                    ELEM(NrElem - NuoviElementi + i, 6) = Pto2
                    ELEM(NrElem - NuoviElementi + i, 7) = Pto3

                    k = ELEM(el0, 4) + 2 * NuoviElementi + i + cont / 2
                    ELEM(NrElem - NuoviElementi + i, 4) = k
                    XP(k) = (XP(ELEM(NrElem - NuoviElementi + i, 3)) + XP(ELEM(NrElem - NuoviElementi + i, 5))) / 2
                    YP(k) = (YP(ELEM(NrElem - NuoviElementi + i, 3)) + YP(ELEM(NrElem - NuoviElementi + i, 5))) / 2

                    k = k + 1

                    ELEM(NrElem - NuoviElementi + i, 8) = k
                    XP(k) = (XP(ELEM(NrElem - NuoviElementi + i, 1)) + XP(ELEM(NrElem - NuoviElementi + i, 7))) / 2
                    YP(k) = (YP(ELEM(NrElem - NuoviElementi + i, 1)) + YP(ELEM(NrElem - NuoviElementi + i, 7))) / 2
                    ' The new mid-side node between corners 1 and 7 takes the freedom flags of
                    ' corner 1.
                    LIBERTA(k, 1) = LIBERTA(ELEM(NrElem - NuoviElementi + i, 1), 1)
                    LIBERTA(k, 2) = LIBERTA(ELEM(NrElem - NuoviElementi + i, 1), 2)

                    MatElem(NrElem - NuoviElementi + i) = mat

                    ElRif1 = E
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Counterpart of DividiColonne across the midline 2-6. The element keeps the half on edge 3-5,
    ''' and the half on edge 7-1 goes to a new element in the last slots. Dimensione counts up
    ''' through the new node indices from NrPunti - NuoviPunti.
    ''' </summary>
    Public Sub DividiRighe(ByVal ElIncrocio As Integer, ByVal NuoviElementi As Integer, ByVal NuoviPunti As Integer)
        Dim E As Integer, i As Integer, mat As Integer
        Dim Pto1 As Integer, Pto2 As Integer, Pto3 As Integer
        Dim Dimensione As Integer
        Dim ElRif As Integer
        Dim k As Integer

        k = 0
        i = 0
        Dimensione = NrPunti - NuoviPunti

        For E = 1 To NrElem
            If ElSegnato(E) Then
                If TipoEl(E) Then
                    ElRif = E
                Else
                    mat = MatElem(E)
                    i = i + 1
                    ' The old side 1-8-7 is saved for the new element, and the old mid-side nodes
                    ' 2 and 6 become this element's corners 1 and 7.
                    Pto1 = ELEM(E, 1)
                    Pto2 = ELEM(E, 8)
                    Pto3 = ELEM(E, 7)
                    k = ELEM(E, 2)
                    ELEM(E, 1) = k
                    k = ELEM(E, 6)
                    ELEM(E, 7) = k
                    k = NrPunti - NuoviPunti + 3 * (i - 1) + 1
                    If i <= 1 Then
                        Dimensione = Dimensione + 1
                        k = Dimensione
                        LIBERTA(k, 1) = LIBERTA(ELEM(E, 2), 1)
                        LIBERTA(k, 2) = LIBERTA(ELEM(E, 2), 2)
                    Else
                        ' Later elements reuse node 6 of the previous split element as node 2, so
                        ' neighbours in the row share that node. After an element with nonzero
                        ' TipoEl, a fresh node is created instead.
                        k = ELEM(ElRif, 6)
                    End If
                    If TipoEl(ElRif) Then
                        Dimensione = Dimensione + 1
                        k = Dimensione
                    End If
                    ELEM(E, 2) = k
                    XP(k) = (XP(ELEM(E, 1)) + XP(ELEM(E, 3))) / 2
                    YP(k) = (YP(ELEM(E, 1)) + YP(ELEM(E, 3))) / 2

                    Dimensione = Dimensione + 1
                    k = Dimensione
                    ELEM(E, 6) = k
                    XP(k) = (XP(ELEM(E, 5)) + XP(ELEM(E, 7))) / 2
                    YP(k) = (YP(ELEM(E, 5)) + YP(ELEM(E, 7))) / 2

                    Dimensione = Dimensione + 1
                    k = Dimensione
                    ELEM(E, 8) = k
                    XP(k) = (XP(ELEM(E, 1)) + XP(ELEM(E, 7))) / 2
                    YP(k) = (YP(ELEM(E, 1)) + YP(ELEM(E, 7))) / 2

                    ' The new element takes the saved old side as 1-8-7 and the kept element's new
                    ' side 1-8-7 as its 3-4-5, so the two halves share those three nodes.
                    ELEM(NrElem - NuoviElementi + i, 1) = Pto1
                    ELEM(NrElem - NuoviElementi + i, 8) = Pto2
                    ELEM(NrElem - NuoviElementi + i, 7) = Pto3

                    ELEM(NrElem - NuoviElementi + i, 3) = ELEM(E, 1)
                    ELEM(NrElem - NuoviElementi + i, 4) = ELEM(E, 8)
                    ELEM(NrElem - NuoviElementi + i, 5) = ELEM(E, 7)

                    If i <= 1 Then
                        Dimensione = Dimensione + 1
                        k = Dimensione
                        LIBERTA(k, 1) = LIBERTA(ELEM(E, 2), 1)
                        LIBERTA(k, 2) = LIBERTA(ELEM(E, 2), 2)
                    Else
                        k = ELEM(NrElem - NuoviElementi + i - 1, 6)
                    End If

                    If TipoEl(ElRif) Then
                        Dimensione = Dimensione + 1
                        k = Dimensione
                    End If
                    ELEM(NrElem - NuoviElementi + i, 2) = k
                    XP(k) = (XP(ELEM(NrElem - NuoviElementi + i, 1)) + XP(ELEM(NrElem - NuoviElementi + i, 3))) / 2
                    YP(k) = (YP(ELEM(NrElem - NuoviElementi + i, 1)) + YP(ELEM(NrElem - NuoviElementi + i, 3))) / 2

                    Dimensione = Dimensione + 1
                    k = Dimensione
                    ELEM(NrElem - NuoviElementi + i, 6) = k
                    XP(k) = (XP(ELEM(NrElem - NuoviElementi + i, 5)) + XP(ELEM(NrElem - NuoviElementi + i, 7))) / 2
                    YP(k) = (YP(ELEM(NrElem - NuoviElementi + i, 5)) + YP(ELEM(NrElem - NuoviElementi + i, 7))) / 2

                    MatElem(NrElem - NuoviElementi + i) = mat
                    ' The new element is given TipoEl 0, so a later split handles it like any
                    ' other plain element.
                    TipoEl(NrElem - NuoviElementi + i) = 0


                    ElRif = E
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Finds node pairs whose X and Y each differ by at most 0.001 and redirects every element
    ''' reference from the lower-numbered node to the higher one. Duplicate nodes are left in the
    ''' arrays, only unreferenced.
    ''' </summary>
    Public Sub EliminaPuntiDoppi()
        Dim Cont As Integer, El As Integer, i As Integer, A As Integer
        Dim A1 As Integer

        Cont = 0
        For i = 1 To NrPunti
            For A = 1 To NrPunti
                ' Only nodes with lower numbers than i are compared. If 2, 5 and 9 coincide,
                ' references to 2 first go to 5, and then those to 5 go to 9.
                If A = i Then Exit For
                If Math.Abs(XP(i) - XP(A)) > 0.001 Or Math.Abs(YP(i) - YP(A)) > 0.001 Then Continue For
                Cont = Cont + 1
                For El = 1 To NrElem
                    For A1 = 1 To 8
                        If ELEM(El, A1) = A Then
                            ELEM(El, A1) = i
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Heron's formula: the semi-perimeter p of the three side lengths gives Area =
    ''' sqrt(p(p-l1)(p-l2)(p-l3)), returned through Area. Example: sides 3, 4, 5 give p = 6 and Area
    ''' = sqrt(6·3·2·1) = 6.
    ''' </summary>
    Public Sub Erone(ByVal X1, ByVal Y1, ByVal X2, ByVal Y2, ByVal X3, ByVal Y3, ByRef Area)
        Dim l1 As Double, l2 As Double, l3 As Double, p As Double
        Dim K As Double
        l1 = System.Math.Sqrt((X2 - X1) * (X2 - X1) + (Y2 - Y1) * (Y2 - Y1))
        l2 = System.Math.Sqrt((X3 - X2) * (X3 - X2) + (Y3 - Y2) * (Y3 - Y2))
        l3 = System.Math.Sqrt((X3 - X1) * (X3 - X1) + (Y3 - Y1) * (Y3 - Y1))

        p = (l1 + l2 + l3) / 2
        K = p * (p - l1) * (p - l2) * (p - l3)
        Area = Math.Sqrt(K)
    End Sub

    ''' <summary>
    ''' Marks ElRif and then follows CercaElProxSup upward and CercaElProxInf downward, marking each
    ''' element reached. Each walk stops when the neighbour returned is 0 or less. Existing marks on
    ''' other elements are left in place.
    ''' </summary>
    Public Sub EvidenziaColonne(ByVal ElRif As Integer)
        Dim ElRifProxDx As Integer, ElRifProxSx As Integer, El2 As Integer
        Dim Contatore As Integer

        El2 = ElRif
        Contatore = 1
        ElSegnato(ElRif) = -1
        Do
            CercaElProxSup(El2, ElRifProxSx)
            If ElRifProxSx <= 0 Then Exit Do
            ElSegnato(ElRifProxSx) = -1
            El2 = ElRifProxSx
            Contatore = Contatore + 1
        Loop
        El2 = ElRif
        Do
            CercaElProxInf(El2, ElRifProxDx)
            If ElRifProxDx <= 0 Then Exit Do
            ElSegnato(ElRifProxDx) = -1
            El2 = ElRifProxDx
            Contatore = Contatore + 1
        Loop
        ElemInAnalisi = Contatore
        FEAInput.Refresh()
    End Sub

    ''' <summary>
    ''' Same walk as EvidenziaColonne, but along a row, going left with CercaElProxSx and right with
    ''' CercaElProxDx.
    ''' </summary>
    Public Sub EvidenziaRighe(ByVal ElRif As Integer)
        Dim ElRifProxDx As Integer, ElRifProxSx As Integer, El2 As Integer
        Dim Contatore As Integer

        El2 = ElRif
        Contatore = 1
        ElSegnato(ElRif) = -1
        Do
            CercaElProxSx(El2, ElRifProxSx)
            If ElRifProxSx <= 0 Then Exit Do
            ElSegnato(ElRifProxSx) = -1
            El2 = ElRifProxSx
            Contatore = Contatore + 1
        Loop

        El2 = ElRif
        Do
            CercaElProxDx(El2, ElRifProxDx)
            If ElRifProxDx <= 0 Then Exit Do
            ElSegnato(ElRifProxDx) = -1
            El2 = ElRifProxDx
            Contatore = Contatore + 1
        Loop
        ElemInAnalisi = Contatore
        FEAInput.Refresh()
    End Sub

    ''' <summary>
    ''' Zooms so the selected window (corner X1m, Y1m, size LarghezzaFinestra × AltezzaFinestra)
    ''' fills the form. The smaller of the width and height ratios is used, so the whole window
    ''' stays visible. Example: an 800×600 form and a 200×100 window give ratios 4 and 6, so the
    ''' magnification is 4.
    ''' </summary>
    Public Sub Zoomata()
        Dim CoordStampaX2 As Single, CoordStampaY2 As Single
        Dim HXScreen As Single, HYScreen As Single
        Dim NuovoOffsX As Single, NuovoOffsY As Single

        RappOffsX = LarghezzaForm / LarghezzaFinestra
        RappOffsY = AltezzaForm / AltezzaFinestra
        FattMagnify = RappOffsX

        If RappOffsY < RappOffsX Then FattMagnify = RappOffsY

        FattScalaDis = FattScalaDis * FattMagnify

        OffsXCe = X1m + LarghezzaFinestra / 2
        ' The window centre's Y is flipped by subtracting from the form height, which turns the
        ' top-down mouse Y into the drawing's bottom-up Y.
        OffsYCe = AltezzaForm - Y1m - AltezzaFinestra / 2

        XCE = LarghezzaForm / 2
        YCE = AltezzaForm / 2

        DXCe = OffsXCe - XCE
        DYCe = OffsYCe - YCE

        CoordStampaX2 = LarghezzaForm - OffsXCe
        CoordStampaY2 = AltezzaForm - OffsYCe
        HXScreen = OffsX
        ' This simplifies to (OffsX - OffsXCe)·FattMagnify + LarghezzaForm/2, which puts the
        ' window centre at the form centre. Example: OffsX 0, centre 300, factor 4 and width 800
        ' give 400 - 1200 = -800.
        NuovoOffsX = -(LarghezzaForm - CoordStampaX2) * FattMagnify + LarghezzaForm / 2
        NuovoOffsX = NuovoOffsX + HXScreen * FattMagnify
        OffsX = NuovoOffsX

        HYScreen = OffsY
        NuovoOffsY = (HYScreen - CoordStampaY2) * FattMagnify + AltezzaForm / 2
        OffsY = NuovoOffsY

    End Sub
    ''' <summary>
    ''' Performs the same computation as Zoomata, step for step.
    ''' </summary>
    Public Sub ZoomataOld()
        Dim CoordStampaX2 As Single, CoordStampaY2 As Single
        Dim HXScreen As Single, HYScreen As Single
        Dim NuovoOffsX As Single, NuovoOffsY As Single

        RappOffsX = LarghezzaForm / LarghezzaFinestra
        RappOffsY = AltezzaForm / AltezzaFinestra
        FattMagnify = RappOffsX

        If RappOffsY < RappOffsX Then FattMagnify = RappOffsY

        FattScalaDis = FattScalaDis * FattMagnify

        OffsXCe = X1m + LarghezzaFinestra / 2
        OffsYCe = AltezzaForm - Y1m - AltezzaFinestra / 2

        XCE = LarghezzaForm / 2
        YCE = AltezzaForm / 2

        DXCe = OffsXCe - XCE
        DYCe = OffsYCe - YCE

        CoordStampaX2 = LarghezzaForm - OffsXCe
        CoordStampaY2 = AltezzaForm - OffsYCe
        HXScreen = OffsX
        NuovoOffsX = -(LarghezzaForm - CoordStampaX2) * FattMagnify + LarghezzaForm / 2
        NuovoOffsX = NuovoOffsX + HXScreen * FattMagnify
        OffsX = NuovoOffsX

        HYScreen = OffsY
        NuovoOffsY = (HYScreen - CoordStampaY2) * FattMagnify + AltezzaForm / 2
        OffsY = NuovoOffsY

    End Sub
    ''' <summary>
    ''' Zooms out by two about the form centre: OffsX becomes (OffsX + LarghezzaForm/2)/2, and OffsY
    ''' likewise. Example: width 800 and OffsX 0 give 200. NrZoom counts every zoom step, in or out.
    ''' </summary>
    Public Sub ZoomLontano()
        NrZoom = NrZoom + 1
        Dim CoordStampaX1 As Single, CoordStampaY1 As Single
        Dim CoordStampaX2 As Single, CoordStampaY2 As Single
        Dim S As Single, H As Single

        H = OffsX
        CoordStampaX2 = H + LarghezzaForm / 2
        CoordStampaX1 = LarghezzaForm / 2 - (CoordStampaX2) * 0.5
        S = LarghezzaForm / 2 - CoordStampaX1
        OffsX = S

        H = OffsY
        CoordStampaY2 = H + AltezzaForm / 2
        CoordStampaY1 = AltezzaForm / 2 - (CoordStampaY2) * 0.5

        S = AltezzaForm / 2 - CoordStampaY1
        OffsY = S


        FattMagnify = 0.5 * FattMagnify

        FattScalaDis = FattScalaDis * 0.5


    End Sub


    ''' <summary>
    ''' Restores the full view at the current form size with magnification 1, and lets
    ''' CalcolaFattScalaDis recompute the drawing scale. OffsX and OffsY are not changed here.
    ''' </summary>
    Public Sub ZoomTutto()
        LarghezzaForm = FEAInput.Width
        AltezzaForm = FEAInput.Height
        FattMagnify = 1
        NrZoom = 0
        RappScala = 1
        RappOffsX = 1
        RappOffsY = 1

        CalcolaFattScalaDis(LarghezzaForm, AltezzaForm)
    End Sub

    ''' <summary>
    ''' Zooms in by two about the form centre: OffsX becomes 2·OffsX - LarghezzaForm/2, and OffsY
    ''' likewise. This exactly undoes ZoomLontano. Example: 200 becomes 400 - 400 = 0 for width 800.
    ''' </summary>
    Public Sub ZoomVicino()
        NrZoom = NrZoom + 1
        Dim CoordStampaX1 As Single
        Dim CoordStampaX2 As Single, CoordStampaY2 As Single
        Dim S As Single, H As Single

        H = OffsX
        CoordStampaX1 = -H + LarghezzaForm / 2
        CoordStampaX2 = CoordStampaX1 * 2
        S = LarghezzaForm / 2 - CoordStampaX2
        OffsX = S

        H = OffsY
        CoordStampaY2 = H * 2
        S = CoordStampaY2 - AltezzaForm / 2
        OffsY = S


        FattMagnify = FattMagnify * 2
        FattScalaDis = FattScalaDis * 2


    End Sub
End Module
