''' <summary>
''' Builds and edits a mesh of eight-node quadrilateral elements: each ELEM row holds eight point
''' numbers, with corners in slots 1, 3, 5, 7 and midsides in 2, 4, 6, 8. A grid is made in three
''' steps that share module state. First, RiordinaGriglia or RiordinaGriglia01 numbers the local
''' points in NewElem and sets the counts. Next, an AssegnaXYGriglia routine writes NuovaX and
''' NuovaY through that numbering. Last, an IntegrazioneGriglia routine appends the grid, reusing
''' existing points within 0.002 through Doppio. RiordinaGriglia re-creates NuovaX and NuovaY, so it
''' must run before the coordinates are assigned.
''' </summary>
Module ModGriglia
    ''' <summary>
    ''' Number of element rows in a generated grid; every grid routine copies it into NrRighe, and
    ''' the point-count formulas are built from it.
    ''' </summary>
    Public Nr1ElMesh As Integer
    ''' <summary>
    ''' Number of element columns; RiordinaGriglia and the IntegrazioneGriglia routines copy it into
    ''' NrCol, while RiordinaGriglia01 and AssegnaXYGriglia01 do not read it.
    ''' </summary>
    Public Nr2ElMesh As Integer
    Public NrCol As Integer
    Public NrColonne As Integer
    Public NrRighe As Integer
    ''' <summary>
    ''' Number of local points in the grid being merged: set by RiordinaGriglia or RiordinaGriglia01
    ''' and fixed at 8 by the one-element routines. The local point with this number is tied to
    ''' Punto04 during the merge.
    ''' </summary>
    Public NuoviPunti As Integer
    ''' <summary>
    ''' Number of elements in the local grid as numbered in NewElem; the grid merge appends exactly
    ''' this many rows to ELEM.
    ''' </summary>
    Public NuoviElementi As Integer
    Public NRElementiColonna() As Integer
    Public NrTotColonne As Integer
    ''' <summary>
    ''' Indexed by local point number: 0 marks a point that still needs a number of its own, and a
    ''' positive value is the existing point it coincides with. Tests use 0.5 thresholds to tell the
    ''' two cases apart.
    ''' </summary>
    Public Doppio() As Integer
    Public Inserzione As String
    Public NrSpezzati As Integer
    Public NrSpezzatiTotali As Integer
    Public NrSpezzatiLocali() As Integer
    Public NrSpezzatiFinora As Integer
    Public ElemGiaTrattato() As Integer
    ''' <summary>
    ''' Coordinates of points waiting to be merged; the grid routines index them by the local
    ''' numbers in NewElem, the one-element routines by order of creation.
    ''' </summary>
    Public NuovaX() As Single
    Public NuovaY() As Single

    ''' <summary>
    ''' Passes the slot range NrElPrimo to NrelUlt + 1 to the shared resize helpers for ELEM, TipoEl
    ''' and MatElem; no element data is written here.
    ''' </summary>
    Public Sub AggiungiElementi(ByVal NrElPrimo As Integer, ByVal NrelUlt As Integer, ByVal Tipo As Integer, ByVal Material As Integer, ByVal CarVSx As Single, ByVal CarVDx As Single, ByVal CarHS As Single, ByVal CarHI As Single)
        Ridimensiona8(ELEM, ELEM, NrElPrimo, NrelUlt + 1)

        RiDimIntVettore(NrElPrimo, NrelUlt + 1, TipoEl, TipoEl)
        RiDimIntVettore(NrElPrimo, NrelUlt + 1, MatElem, MatElem)

        ' ReDim without Preserve, so every ElSegnato flag, old ones included, restarts at zero.
        ReDim ElSegnato(NrelUlt + 1)
    End Sub

    ''' <summary>
    ''' Adds one point at index BP and raises NrPunti by one. Each per-point array is rebuilt
    ''' through a scratch copy: entries 1 to BP - 1 are kept, entry BP gets the new value (XX0, YY0,
    ''' 1 and 1 in LIBERTA, 0 in the two load arrays), then the array is re-created and refilled up
    ''' to NrPunti + 1. Entries after BP are not copied, so the old values survive in full only when
    ''' BP = NrPunti + 1, which appends.
    ''' </summary>
    Public Sub AggiungiPunti(ByVal BP As Object, ByVal XX0 As Object, ByVal YY0 As Object)
        Dim i As Integer
        Dim IndiceBP As Object
        Dim TempInt1() As Integer
        Dim TempInt2(,) As Integer
        Dim TempSing(,) As Single
        Dim S1() As Single
        ReDim TempInt1(NrPunti + 1)
        ReDim TempInt2(NrPunti + 1, 2)
        ReDim TempSing(NrPunti + 1, 2)

        ' ReDim without Preserve, so every point's PtoSegnato mark is cleared, not only the new
        ' one.
        ReDim PtoSegnato(NrPunti + 1)
        ' S1 is sized NrPunti + 2 so the copy-back up to NrPunti + 1 stays in range; it is
        ' re-created before each array, so nothing from the previous array carries over.
        ReDim S1(NrPunti + 2)
        ' IndiceBP is declared Object, so this loop and the indexing below are late bound; BP has
        ' to convert to a whole number no larger than NrPunti + 2.
        For IndiceBP = 1 To BP - 1
            S1(IndiceBP) = XP(IndiceBP)
        Next
        S1(BP) = XX0
        ' XP is re-created before the copy-back, so its old content survives only through S1.
        ReDim XP(NrPunti + 2)
        For i = 1 To NrPunti + 1
            XP(i) = S1(i)
        Next i


        ReDim S1(NrPunti + 2)
        For IndiceBP = 1 To BP - 1
            S1(IndiceBP) = YP(IndiceBP)
        Next
        S1(BP) = YY0

        ReDim YP(NrPunti + 2)
        For i = 1 To NrPunti + 1
            YP(i) = S1(i)
        Next i


        For IndiceBP = 1 To BP - 1
            TempInt2(IndiceBP, 1) = LIBERTA(IndiceBP, 1)
            TempInt2(IndiceBP, 2) = LIBERTA(IndiceBP, 2)
        Next IndiceBP
        ' The new point starts with 1 in both LIBERTA columns.
        TempInt2(BP, 1) = 1
        TempInt2(BP, 2) = 1

        ' Re-created with three columns, but only columns 1 and 2 are copied back, so column 3 is
        ' zero for every point afterwards.
        ReDim LIBERTA(NrPunti + 1, 3)
        For i = 1 To NrPunti + 1
            LIBERTA(i, 1) = TempInt2(i, 1)
            LIBERTA(i, 2) = TempInt2(i, 2)
        Next i


        ReDim S1(NrPunti + 2)
        For IndiceBP = 1 To BP - 1
            S1(IndiceBP) = CarPuntoV(IndiceBP)
        Next
        S1(BP) = 0

        ReDim CarPuntoV(NrPunti + 2)
        For i = 1 To NrPunti + 1
            CarPuntoV(i) = S1(i)
        Next i


        ReDim S1(NrPunti + 2)
        For IndiceBP = 1 To BP - 1
            S1(IndiceBP) = CarPuntoH(IndiceBP)
        Next
        S1(BP) = 0

        ReDim CarPuntoH(NrPunti + 2)
        For i = 1 To NrPunti + 1
            CarPuntoH(i) = S1(i)
        Next i


        ' This pass reads back the two arrays just rebuilt and writes the same values again
        ' through TempSing, whose entry BP is 0, as in the passes above.
        For IndiceBP = 1 To BP - 1
            TempSing(IndiceBP, 1) = CarPuntoH(IndiceBP)
            TempSing(IndiceBP, 2) = CarPuntoV(IndiceBP)
        Next IndiceBP
        TempSing(BP, 1) = 0
        TempSing(BP, 2) = 0

        ' ForzePunti is re-created without Preserve and nothing is copied back, so every point's
        ' row restarts at zero.
        ReDim ForzePunti(NrPunti + 2, 3)
        For i = 1 To NrPunti + 1
            CarPuntoH(i) = TempSing(i, 1)
            CarPuntoV(i) = TempSing(i, 2)

        Next i

        ' The count changes only at the end because every loop above uses the old NrPunti + 1 as
        ' its top index; NrPunti1 is set to the same new value.
        NrPunti = NrPunti + 1
        NrPunti1 = NrPunti
    End Sub

    ''' <summary>
    ''' Fills NuovaX and NuovaY for a single column of elements inside the quadrilateral X1 to X4,
    ''' in the local numbering that RiordinaGriglia01 gives. The order is: the X2-X1 side with its
    ''' midsides, then the line joining the midpoints of X2-X3 and X1-X4 (element corners only),
    ''' then the X3-X4 side with its midsides. The row count comes from Nr1ElMesh through NrRighe,
    ''' not from the arguments.
    ''' </summary>
    Public Sub AssegnaXYGriglia01(ByVal X1 As Object, ByVal Y1 As Object, ByVal X2 As Object, ByVal Y2 As Object, ByVal X3 As Object, ByVal Y3 As Object, ByVal X4 As Object, ByVal Y4 As Object, ByVal NumRighe As Object, ByVal NumCol As Object)
        'Come la Assegna buona ma si calcola come se fosse sempro una griglia di sottocolonne di un solo elemento in altezza
        'Prima bisogna assegnare NrRigheMesh con il numero di suddivisione effettiva

        Dim NR As Integer
        NrRighe = Nr1ElMesh
        ' NR counts half-element steps along a long side, because corners and midsides alternate
        ' there.
        NR = 2 * NrRighe
        Dim BX1, BY1, BX2, BY2, BX3, BY3, BX4, BY4 As Single
        Dim DX2, DX4, DY2, DY4, NuoviPunti2 As Single
        Dim XX(8) As Single
        Dim YY(8) As Single
        ' Points in a one-column grid: 2N + 1 on each long side plus N + 1 on the middle line,
        ' i.e. 5N + 3 with N = Nr1ElMesh; N = 2 gives 13.
        NuoviPunti2 = 5 * Nr1ElMesh + 3
        ReDim NuovaX(CInt(NuoviPunti2 + 1))
        ReDim NuovaY(CInt(NuoviPunti2 + 1))

        ' Both long sides are walked backwards: from X2 toward X1 with DX4/DY4, and from X3 toward
        ' X4 with DX2/DY2.
        DX4 = X2 - X1
        DX2 = X3 - X4
        DY4 = Y2 - Y1
        DY2 = Y3 - Y4
        Dim IPunto As Integer
        Dim RIPunto As Single
        'Primo lato
        For IPunto = 1 To NR
            ' Fractions (IPunto - 1)/NR of the X2-X1 side: with N = 2, indices 1 to 4 sit at 0,
            ' 1/4, 1/2 and 3/4. Index NR + 1, the X1 corner, stays zero here; the merge ties that
            ' corner to Punto01 instead of reading its coordinates.
            NuovaX(IPunto) = X2 - (IPunto - 1) / NR * DX4
            NuovaY(IPunto) = Y2 - (IPunto - 1) / NR * DY4
        Next IPunto
        'Punti centrali primo lato
        NuovaX(NR + 2) = (X2 + X3) / 2
        ' The middle line starts at the midpoint of X2-X3, index NR + 2, and ends at the midpoint
        ' of X1-X4, index NR + N + 2.
        NuovaX(NR + NrRighe + 2) = (X1 + X4) / 2
        BX2 = NuovaX(NR + 2)
        BX4 = NuovaX(NR + NrRighe + 2)
        NuovaY(NR + 2) = (Y2 + Y3) / 2
        NuovaY(NR + NrRighe + 2) = (Y1 + Y4) / 2
        BY2 = NuovaY(NR + 2)
        BY4 = NuovaY(NR + NrRighe + 2)

        'Lati intermedi
        For IPunto = NR + 2 To NR + NrRighe + 2
            ' Step 2/NR = 1/N puts one point per element corner on the middle line; the first and
            ' last passes rewrite the two endpoints with the same values.
            NuovaX(IPunto) = BX2 + 2 * (IPunto - NR - 2) / NR * (BX4 - BX2)
            NuovaY(IPunto) = BY2 + 2 * (IPunto - NR - 2) / NR * (BY4 - BY2)
        Next IPunto

        'Punti secondo lato
        For RIPunto = 3 * NrRighe + 3 To NuoviPunti2
            NuovaX(CInt(RIPunto)) = X3 - (RIPunto - 3 * NrRighe - 3) / NR * DX2
            NuovaY(CInt(RIPunto)) = Y3 - (RIPunto - 3 * NrRighe - 3) / NR * DY2
        Next RIPunto

    End Sub

    ''' <summary>
    ''' Fills NuovaX and NuovaY for NumCol columns by NumRighe rows. Elements are visited column by
    ''' column in the Ra order of RiordinaGriglia, and each element's eight points are scattered
    ''' through NewElem. Corners follow the bilinear map with X2 at row 0 column 0, X1 at the last
    ''' row, X3 at the last column and X4 opposite X2; midsides are averages of neighbouring
    ''' corners. The X row divisions and the Y mixed term use the module's NrRighe, so the map is
    ''' bilinear only when NrRighe equals NumRighe.
    ''' </summary>
    Public Sub AssegnaXYGriglia2010(ByVal X1 As Object, ByVal Y1 As Object, ByVal X2 As Object, ByVal Y2 As Object, ByVal X3 As Object, ByVal Y3 As Object, ByVal X4 As Object, ByVal Y4 As Object, ByVal NumCol As Object, ByVal NumRighe As Object)
        'Imposta le coordinate XP e YP dei punti risultanti dallo spezzamento in ELEM

        Dim DX1, DX2, DY1, DY2 As Single
        Dim DX4, DY4 As Single
        Dim DX As Single
        Dim DY As Single
        ' These local arrays hide the shared XP and YP inside this method, so only NuovaX and
        ' NuovaY are written.
        Dim XP(8) As Single
        Dim YP(8) As Single
        Dim IPunto As Integer
        Dim DRY, DTY, NuoviPunti2 As Single
        Dim RIndiceLato As Object
        Dim RIndice As Integer
        Dim I As Object, M As Integer

        ' DX1/DY1 run from X1 to X2, DX2/DY2 from X4 to X3, DX/DY from X2 to X3, and DX4/DY4 from
        ' X1 to X4; DX4 - DX is the mixed term of the bilinear map.
        DX1 = X2 - X1
        DX2 = X3 - X4
        DY1 = Y2 - Y1
        DY2 = Y3 - Y4

        DX = X3 - X2
        DY = Y3 - Y2

        DX4 = X4 - X1
        DY4 = Y4 - Y1

        ' 3·N1·N2 + 2(N1 + N2) + 1 local points for N1 rows and N2 columns of eight-node elements;
        ' N1 = 2, N2 = 1 gives 13. The size follows Nr1ElMesh and Nr2ElMesh, so every NewElem
        ' number must stay within it.
        NuoviPunti2 = 3 * Nr1ElMesh * Nr2ElMesh + 2 * (Nr1ElMesh + Nr2ElMesh) + 1
        ReDim NuovaX(CInt(NuoviPunti2 + 1))
        ReDim NuovaY(CInt(NuoviPunti2 + 1))


        RIndice = 0
        For RIndiceLato = 1 To NumCol
            For I = 1 To NumRighe
                RIndice = RIndice + 1
                ' With r = I/NrRighe and s = (RIndiceLato - 1)/NumCol, corner 1 is X2 + s(X3 - X2)
                ' + r(X1 - X2) + r·s(X4 - X1 - X3 + X2). Corner 3 is one row up, and corners 5 and
                ' 7 lie on the next column line.
                XP(1) = X2 - (I * DX1 / NrRighe) + (RIndiceLato - 1) * DX / NumCol + I * (DX4 - DX) / NrRighe * (RIndiceLato - 1) / NumCol
                XP(3) = X2 - ((I - 1) * DX1 / NrRighe) + (RIndiceLato - 1) * DX / NumCol + (I - 1) * (DX4 - DX) / NrRighe * (RIndiceLato - 1) / NumCol
                XP(5) = X2 - ((I - 1) * DX1 / NrRighe) + (RIndiceLato) * DX / NumCol + (I - 1) * (DX4 - DX) / NrRighe * (RIndiceLato) / NumCol
                XP(7) = X2 - (I * DX1 / NrRighe) + (RIndiceLato) * DX / NumCol + (I) * (DX4 - DX) / NrRighe * (RIndiceLato) / NumCol
                ' Midsides are straight averages of the two corners they join, so two elements
                ' sharing an edge compute its midpoint from the same corner values.
                XP(2) = 0.5 * (XP(1) + XP(3))
                XP(4) = 0.5 * (XP(3) + XP(5))
                XP(6) = 0.5 * (XP(5) + XP(7))
                XP(8) = 0.5 * (XP(7) + XP(1))

                ' Same bilinear map in Y, written with DY2 - DY1 as the mixed term; the linear row
                ' term divides by NumRighe while the mixed term divides by NrRighe.
                YP(1) = Y2 + (RIndiceLato - 1) * DY / NumCol - I * DY1 / NumRighe - I * (DY2 - DY1) / NrRighe * (RIndiceLato - 1) / NumCol
                YP(3) = Y2 + (RIndiceLato - 1) * DY / NumCol - (I - 1) * DY1 / NumRighe - (I - 1) * (DY2 - DY1) / NrRighe * (RIndiceLato - 1) / NumCol
                YP(5) = Y2 + (RIndiceLato) * DY / NumCol - (I - 1) * DY1 / NumRighe - (I - 1) * (DY2 - DY1) / NrRighe * (RIndiceLato) / NumCol
                YP(7) = Y2 + (RIndiceLato) * DY / NumCol - I * DY1 / NumRighe - I * (DY2 - DY1) / NrRighe * (RIndiceLato) / NumCol
                YP(2) = 0.5 * (YP(1) + YP(3))
                YP(4) = 0.5 * (YP(3) + YP(5))
                YP(6) = 0.5 * (YP(5) + YP(7))
                YP(8) = 0.5 * (YP(7) + YP(1))

                For M = 1 To 8
                    ' NewElem maps slot M of element RIndice to its local point number; points
                    ' shared by neighbouring elements are written once per element that uses them.
                    NuovaX(NewElem(RIndice, M)) = XP(M)
                    NuovaY(NewElem(RIndice, M)) = YP(M)
                Next M
            Next I
        Next RIndiceLato
    End Sub

    ''' <summary>
    ''' Fills NuovaX and NuovaY with the bilinear grid of NCOL columns by NumRighe rows, taking
    ''' every row division from NumRighe. Elements are visited column by column, matching the Ra
    ''' order of RiordinaGriglia, and each element's eight points are scattered through NewElem.
    ''' RiordinaGriglia must therefore have filled NewElem for the same counts and must not run
    ''' afterwards, since it re-creates NuovaX and NuovaY.
    ''' </summary>
    Public Sub AssegnaXYGriglia(ByVal X1 As Object, ByVal Y1 As Object, ByVal X2 As Object, ByVal Y2 As Object, ByVal X3 As Object, ByVal Y3 As Object, ByVal X4 As Object, ByVal Y4 As Object, ByVal NCOL As Object, ByVal NumRighe As Object)
        'Imposta le coordinate XP e YP dei punti risultanti dallo spezzamento in ELEM

        Dim DX1, DX2, DY1, DY2 As Single
        Dim DX4, DY4 As Single
        Dim DX As Single
        Dim DY As Single
        ' Local arrays that hide the shared XP and YP here; they hold one element's eight points
        ' at a time.
        Dim XP(8) As Single
        Dim YP(8) As Single
        Dim IPunto As Integer
        Dim DRY, DTY, NuoviPunti2 As Single
        Dim RIndiceLato As Object
        Dim RIndice As Integer
        Dim I As Object, M As Integer

        DX1 = X2 - X1
        DX2 = X3 - X4
        DY1 = Y2 - Y1
        DY2 = Y3 - Y4

        DX = X3 - X2
        DY = Y3 - Y2

        DX4 = X4 - X1
        DY4 = Y4 - Y1

        ' NCOL and NumRighe have to equal Nr2ElMesh and Nr1ElMesh for NewElem's rows and this size
        ' to cover every element visited below.
        NuoviPunti2 = 3 * Nr1ElMesh * Nr2ElMesh + 2 * (Nr1ElMesh + Nr2ElMesh) + 1
        ReDim NuovaX(CInt(NuoviPunti2 + 1))
        ReDim NuovaY(CInt(NuoviPunti2 + 1))


        RIndice = 0
        For RIndiceLato = 1 To NCOL
            For I = 1 To NumRighe
                RIndice = RIndice + 1
                ' Example: X2 = (0, 10), X1 = (0, 0), X3 = (10, 10), X4 = (10, 0), two rows, one
                ' column. Element 1 gets corners (0, 5), (0, 10), (10, 10), (10, 5) in slots 1, 3,
                ' 5, 7 and midsides (0, 7.5), (5, 10), (10, 7.5), (5, 5).
                XP(1) = X2 - (I * DX1 / NumRighe) + (RIndiceLato - 1) * DX / NCOL + I * (DX4 - DX) / NumRighe * (RIndiceLato - 1) / NCOL
                XP(3) = X2 - ((I - 1) * DX1 / NumRighe) + (RIndiceLato - 1) * DX / NCOL + (I - 1) * (DX4 - DX) / NumRighe * (RIndiceLato - 1) / NCOL
                XP(5) = X2 - ((I - 1) * DX1 / NumRighe) + (RIndiceLato) * DX / NCOL + (I - 1) * (DX4 - DX) / NumRighe * (RIndiceLato) / NCOL
                XP(7) = X2 - (I * DX1 / NumRighe) + (RIndiceLato) * DX / NCOL + (I) * (DX4 - DX) / NumRighe * (RIndiceLato) / NCOL
                XP(2) = 0.5 * (XP(1) + XP(3))
                XP(4) = 0.5 * (XP(3) + XP(5))
                XP(6) = 0.5 * (XP(5) + XP(7))
                XP(8) = 0.5 * (XP(7) + XP(1))

                ' In the same example the mixed term is zero; row I = 1 gives Y = 5 at corners 1
                ' and 7 and Y = 10 at corners 3 and 5.
                YP(1) = Y2 + (RIndiceLato - 1) * DY / NCOL - I * DY1 / NumRighe - I * (DY2 - DY1) / NumRighe * (RIndiceLato - 1) / NCOL
                YP(3) = Y2 + (RIndiceLato - 1) * DY / NCOL - (I - 1) * DY1 / NumRighe - (I - 1) * (DY2 - DY1) / NumRighe * (RIndiceLato - 1) / NCOL
                YP(5) = Y2 + (RIndiceLato) * DY / NCOL - (I - 1) * DY1 / NumRighe - (I - 1) * (DY2 - DY1) / NumRighe * (RIndiceLato) / NCOL
                YP(7) = Y2 + (RIndiceLato) * DY / NCOL - I * DY1 / NumRighe - I * (DY2 - DY1) / NumRighe * (RIndiceLato) / NCOL
                YP(2) = 0.5 * (YP(1) + YP(3))
                YP(4) = 0.5 * (YP(3) + YP(5))
                YP(6) = 0.5 * (YP(5) + YP(7))
                YP(8) = 0.5 * (YP(7) + YP(1))

                ' Each element's slot M lands at NuovaX(NewElem(RIndice, M)); a point shared by
                ' neighbours is written by each of them from identical corner values.
                For M = 1 To 8
                    NuovaX(NewElem(RIndice, M)) = XP(M)
                    NuovaY(NewElem(RIndice, M)) = YP(M)
                Next M
            Next I
        Next RIndiceLato
    End Sub

    ''' <summary>
    ''' Removes every point from IPuntoInizio on that no element references and shifts later points
    ''' down. It stops early once all remaining points have coordinates summing to zero, and reports
    ''' that tail as empty.
    ''' </summary>
    Public Sub BeccaPunti(ByRef PuntiBeccati As Object, ByVal IPuntoInizio As Integer)
        Dim IPuntoRidotto As Integer
        Dim SommaCoord As Single
        Dim PuntiVuoti As Integer
        Dim Ipunto As Integer
        Dim JPunto As Integer
        Dim IElemento As Integer
        Dim ISpezzato As Integer

        ' Starts at zero; it is raised once per removed point and replaced outright when a
        ' zero-sum tail is found.
        PuntiBeccati = 0
lab1:
        ' A For bound is read only once, so after each removal the code jumps back to lab1 to
        ' restart with the reduced NrPunti.
        For Ipunto = IPuntoInizio To NrPunti
            ' The tail test needs at least two points from Ipunto on; the last point alone is only
            ' checked for references.
            If Ipunto <> NrPunti Then
                SommaCoord = 0
                For JPunto = Ipunto To NrPunti
                    SommaCoord = SommaCoord + XP(JPunto) + YP(JPunto)
                Next JPunto
                ' Only the total of X and Y over the tail is tested, so a tail whose values
                ' cancel, such as points (2, 0) and (-2, 0), also counts as empty.
                If SommaCoord = 0 Then
                    PuntiVuoti = NrPunti - Ipunto + 1
                    ' Assigned, not added, so on this exit the count holds only the tail length,
                    ' and the tail points are left in the arrays.
                    PuntiBeccati = PuntiVuoti
                    Exit For
                End If
            End If
            ' Saved before the element scan because RiduciPunti and the restart both need the
            ' index of the point being dropped.
            IPuntoRidotto = Ipunto
            For IElemento = 1 To NrElem
                For ISpezzato = 1 To 8
                    ' A reference in any slot of any element keeps the point; the jump lands on
                    ' Next Ipunto.
                    If ELEM(IElemento, ISpezzato) = Ipunto Then GoTo lab2
                Next ISpezzato
            Next IElemento
            PuntiBeccati = PuntiBeccati + 1
            ' RiduciPunti moves every later point down one index and lowers NrPunti, so the next
            ' candidate now sits at this same index, where the restart begins.
            RiduciPunti(IPuntoRidotto)
            IPuntoInizio = IPuntoRidotto
            GoTo lab1
lab2:
        Next Ipunto
    End Sub

    ''' <summary>
    ''' Appends the grid prepared in NewElem, NuovaX and NuovaY to the shared mesh. Local points
    ''' within DistLimite of an existing point reuse it through Doppio, and the rest get numbers
    ''' after the old points. The four corner locals are replaced by Punto01 to Punto04, so every
    ''' other local is shifted down by 1, 2 or 3, depending on how many corners precede it. The new
    ''' elements get material TerrenoCorrente and end as the only ones marked in ElSegnato.
    ''' </summary>
    Public Sub IntegrazioneGriglia(ByVal Punto01 As Object, ByVal Punto02 As Object, ByVal Punto03 As Object, _
           ByVal Punto04 As Object, ByVal TerrenoCorrente As Object)
        Dim Deltalato As Integer
        Dim DeltaElem As Integer
        Dim VecchioNrPunti As Integer
        Dim VecchioNrElem As Integer
        Dim NuovoNrElem As Integer
        Dim IElemento As Integer
        Dim ISpezzato As Integer
        Dim Ipunto As Integer
        Dim IPunto02 As Integer
        Dim JJPunto As Integer, JJ As Integer
        Dim DeltaX As Single
        Dim Ibb As Integer
        Dim IPunto0 As Integer
        Dim XPP(), YPP() As Single 'puntatori ausiliari
        Dim PtoElimin() As Integer
        Dim XG(), YG() As Single

        ' Grid size is taken from the module counts, which RiordinaGriglia must have set for this
        ' same grid.
        NrRighe = Nr1ElMesh
        NrCol = Nr2ElMesh
        ' Doppio restarts at all zeros, so every local point begins unmatched.
        ReDim Doppio(NuoviPunti + 1)
        ReDim PtoElimin(NrPunti + NuoviPunti + 1)
        ReDim XG(NrPunti + NuoviPunti + 1)
        ReDim YG(NrPunti + NuoviPunti + 1)


        ' With no elements yet, every existing point is flagged for the restore at the end and its
        ' coordinates are saved.
        If NrElem = 0 Then
            For IPunto02 = 1 To NrPunti
                PtoElimin(IPunto02) = -1
                XG(IPunto02) = XP(IPunto02)
                YG(IPunto02) = YP(IPunto02)
            Next IPunto02
        End If


        For IPunto02 = 1 To NrPunti
            For IElemento = 1 To NrElem
                For ISpezzato = 1 To 8
                    ' Exit For leaves only the slot loop, so a point is flagged and saved as soon
                    ' as any element has a slot holding a different point number.
                    If ELEM(IElemento, ISpezzato) <> IPunto02 Then
                        PtoElimin(IPunto02) = -1
                        XG(IPunto02) = XP(IPunto02)
                        YG(IPunto02) = YP(IPunto02)
                        Exit For
                    End If
                Next ISpezzato
            Next IElemento
        Next IPunto02
        ' The corners are unflagged so the restore at the end does not overwrite the coordinate
        ' given to Punto04.
        PtoElimin(Punto01) = 0
        PtoElimin(Punto02) = 0
        PtoElimin(Punto03) = 0
        PtoElimin(Punto04) = 0
        Dim IntermedInseriti As Integer = 0
        ' Tolerance applied to X and Y separately: a square box of half-width 0.002 around each
        ' point, not a circular distance.
        Dim DistLimite As Single = 0.002


Lab752:
        ' The initializer runs every time control reaches this line, including jumps back to
        ' Lab752, so the count restarts for each pass.
        Dim IntermediTrovati As Integer = 0
        ' The last local point, the X4 corner, is tied to Punto04 before matching, so it never
        ' receives a new number.
        Doppio(NuoviPunti) = Punto04

        For Ibb = 1 To NuoviPunti
            For Ipunto = 1 To NrPunti
                If Math.Abs(NuovaX(Ibb) - XP(Ipunto)) > DistLimite Then GoTo lab773
                If Math.Abs(NuovaY(Ibb) - YP(Ipunto)) > DistLimite Then GoTo lab773

                ' A local point already matched is skipped, so the lowest-numbered existing point
                ' in tolerance wins.
                If Doppio(Ibb) > 0.5 Then GoTo lab773
                IntermedInseriti = IntermedInseriti + 1
                ' Records the existing point that this local point will stand for in ELEM.
                Doppio(Ibb) = Ipunto
                IntermediTrovati = IntermediTrovati + 1

                For IElemento = 1 To NuoviElementi
                    For ISpezzato = 1 To 8
                        If NewElem(IElemento, ISpezzato) > NuoviPunti Then GoTo Lab849
                        If Math.Abs(NuovaX(NewElem(IElemento, ISpezzato)) - XP(Ipunto)) < DistLimite And Math.Abs(NuovaY(NewElem(IElemento, ISpezzato)) - YP(Ipunto)) < DistLimite Then
                        End If
Lab849:             Next ISpezzato
                Next IElemento
lab773:     Next Ipunto
        Next Ibb
        ' Any match triggers one more full pass; matched entries are skipped, so that pass finds
        ' nothing and the loop stops after two passes.
        If IntermediTrovati > 0.5 Then GoTo Lab752
        Dim IntermediNuoviDaInserire As Integer
        IntermediNuoviDaInserire = 0
        For Ibb = 1 To NuoviPunti
            If Doppio(Ibb) < 0.5 Then IntermediNuoviDaInserire = IntermediNuoviDaInserire + 1
        Next Ibb
        VecchioNrPunti = NrPunti

        ' NrPunti grows by every local point, matched or not, but the copy loops below write only
        ' indices VecchioNrPunti + 1 to VecchioNrPunti + NuoviPunti - 4, so the last four new
        ' slots are not written here.
        NrPunti = NrPunti + NuoviPunti
        RidimLiberta2(VecchioNrPunti + 1, NrPunti + 1, LIBERTA, LIBERTA)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, XP, XP)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, YP, YP)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
        RiDimIntVettore(VecchioNrPunti + 1, NrPunti + 1, PtoSegnato, PtoSegnato)
        RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, ForzePunti, ForzePunti)

        ' NrElem is raised before the resize calls so every helper receives the new top index
        ' NrElem + 1.
        NuovoNrElem = NrElem + NuoviElementi
        VecchioNrElem = NrElem
        NrElem = NuovoNrElem
        If NrElem <> 0 Then
            Ridimensiona8(ELEM, ELEM, VecchioNrElem + 1, NrElem + 1)
            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, TipoEl, TipoEl)
            ' When the mesh had no elements, the per-element arrays are first created with one
            ' slot so the resize calls have arrays to extend.
            If VecchioNrElem = 0 Then
                ReDim ElSegnato(1)
                ReDim Sovracc(1)
                ReDim Sovracc1V(1)
                ReDim Sovracc1H(1)
                ReDim Sovracc2V(1)
                ReDim Sovracc2H(1)
                ReDim MatElem(1)
                ReDim CarElem(1, 2)
                ReDim TrapElem(1, 2)
            End If

            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, ElSegnato, ElSegnato)
            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, MatElem, MatElem)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc, Sovracc)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc1V, Sovracc1V)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc2V, Sovracc2V)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc1H, Sovracc1H)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc2H, Sovracc2H)
            RidimSingleMatrice2(VecchioNrElem + 1, NrElem + 1, CarElem, CarElem)

            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, ForzePunti, ForzePunti)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, TrapElem, TrapElem)

            ' ReDim without Preserve clears every element's mark; the loop then marks only the
            ' appended elements.
            ReDim ElSegnato(NrElem + 1)
            For IElemento = VecchioNrElem + 1 To NrElem
                ElSegnato(IElemento) = 1
                MatElem(IElemento) = TerrenoCorrente
            Next IElemento

        End If
        For IElemento = 1 To NrRighe
            If Doppio(2 * IElemento - 1) < 0.5 Then ELEM(VecchioNrElem + IElemento, 3) = NewElem(IElemento, 3) + VecchioNrPunti - 1
            If Doppio(2 * IElemento - 1) > 0.5 Then ELEM(VecchioNrElem + IElemento, 3) = Doppio(2 * IElemento - 1)
            If Doppio(2 * IElemento) < 0.5 Then ELEM(VecchioNrElem + IElemento, 2) = NewElem(IElemento, 2) + VecchioNrPunti - 1
            If Doppio(2 * IElemento) > 0.5 Then ELEM(VecchioNrElem + IElemento, 2) = Doppio(2 * IElemento)
            ' NewElem(I, 2) + VecchioNrPunti equals local 2I + 1 shifted by -1, the same rule as
            ' the two slots above.
            If Doppio(2 * IElemento + 1) < 0.5 Then ELEM(VecchioNrElem + IElemento, 1) = NewElem(IElemento, 2) + VecchioNrPunti
            If Doppio(2 * IElemento + 1) > 0.5 Then ELEM(VecchioNrElem + IElemento, 1) = Doppio(2 * IElemento + 1)
            ' Slots 4 to 8 of the first column use offset -2, the shift of locals past the X1
            ' corner, which matches where the copy loops write locals from 2N + 2 on.
            For Ipunto = 4 To 8
                If Doppio(NewElem(IElemento, Ipunto)) > 0.5 Then
                    ELEM(VecchioNrElem + IElemento, Ipunto) = Doppio(NewElem(IElemento, Ipunto))
                End If
                If Doppio(NewElem(IElemento, Ipunto)) < 0.5 Then ELEM(VecchioNrElem + IElemento, Ipunto) = NewElem(IElemento, Ipunto) + VecchioNrPunti - 2
            Next Ipunto
        Next IElemento
        ' Inner columns: every slot lies between the X1 and X3 corners in local numbering, so
        ' unmatched points shift by -2; the range is empty with fewer than three columns.
        For IElemento = NrRighe + 1 To NuoviElementi - NrRighe
            'Vado a posseguire dal subito dopo delle righe a 2*nRighe e fino al toglimento
            'per i sostituiti o no e toglimento dell'indice totale delle righe superiorinoto anche come nuovi elementi - 2 * nRighe
            For ISpezzato = 1 To 8
                If Doppio(NewElem(IElemento, ISpezzato)) > 0.5 Then ELEM(VecchioNrElem + IElemento, ISpezzato) = Doppio(NewElem(IElemento, ISpezzato))
                If Doppio(NewElem(IElemento, ISpezzato)) < 0.5 Then ELEM(VecchioNrElem + IElemento, ISpezzato) = NewElem(IElemento, ISpezzato) + VecchioNrPunti - 2
            Next ISpezzato
        Next IElemento
        ' Last column: slots 1 to 4 and 8 lie before the X3 corner (offset -2), and slots 5 to 7
        ' on the X3-X4 side lie after it (offset -3).
        For IElemento = NuoviElementi - NrRighe + 1 To NuoviElementi
            For ISpezzato = 1 To 4
                '   Vado ad inserire gli ultimi elementi, decremento di 2
                'Togliendo a NuoviElem 2 righe e ordine gli elementi partendo dal primo spostamento -2
                'To gliendo 2 righe a Nuovi indico la linea da cui devo partire
                'ma la cosa funziona solo se sono presenti degli elementi precedenti
                If Doppio(NewElem(IElemento, ISpezzato)) < 0.5 Then ELEM(VecchioNrElem + IElemento, ISpezzato) = NewElem(IElemento, ISpezzato) + VecchioNrPunti - 2
                If Doppio(NewElem(IElemento, ISpezzato)) > 0.5 Then ELEM(VecchioNrElem + IElemento, ISpezzato) = Doppio(NewElem(IElemento, ISpezzato))
            Next ISpezzato
            'In spezzato lavoro per ciascuna riga di elementi
            'dopo ogni ultimo elemento della prima mezza linea tolgo quello inserito poco prima
            For ISpezzato = 5 To 7
                If Doppio(NewElem(IElemento, ISpezzato)) < 0.5 Then ELEM(VecchioNrElem + IElemento, ISpezzato) = NewElem(IElemento, ISpezzato) + VecchioNrPunti - 3
                If Doppio(NewElem(IElemento, ISpezzato)) > 0.5 Then ELEM(VecchioNrElem + IElemento, ISpezzato) = Doppio(NewElem(IElemento, ISpezzato))
            Next ISpezzato

            If Doppio(NewElem(IElemento, 8)) < 0.5 Then ELEM(VecchioNrElem + IElemento, 8) = NewElem(IElemento, 8) + VecchioNrPunti - 2
            If Doppio(NewElem(IElemento, 8)) > 0.5 Then ELEM(VecchioNrElem + IElemento, 8) = Doppio(NewElem(IElemento, 8))
        Next IElemento

        ' The outer corners are set last, overriding the offset rules: slot 3 of the first
        ' element, slot 1 of the last first-column element, slot 5 of the first last-column
        ' element and slot 7 of the final element.
        ELEM(VecchioNrElem + 1, 3) = Punto02
        ELEM(VecchioNrElem + NrRighe, 1) = Punto01
        ELEM(VecchioNrElem + (NrRighe * (NrCol - 1)) + 1, 5) = Punto03
        ELEM(VecchioNrElem + NrRighe * NrCol, 7) = Punto04

        For IElemento = VecchioNrElem + 1 To NrElem
            MatElem(IElemento) = TerrenoCorrente
        Next IElemento


        ' Locals 2 to 2N, the X2-X1 side without its corners, go to VecchioNrPunti + 1 onward.
        ' With one row and one column (NuoviPunti = 8): local 2 goes to V + 1, locals 4 and 5 to V
        ' + 2 and V + 3, and local 7 to V + 4.
        For Ipunto = 2 To 2 * NrRighe
            XP(Ipunto + VecchioNrPunti - 1) = NuovaX(Ipunto)
            YP(Ipunto + VecchioNrPunti - 1) = NuovaY(Ipunto)
        Next Ipunto
        ' Locals between the X1 and X3 corners shift by -2.
        For Ipunto = 2 * NrRighe + 2 To NuoviPunti - 2 * NrRighe - 1
            XP(Ipunto + VecchioNrPunti - 2) = NuovaX(Ipunto)
            YP(Ipunto + VecchioNrPunti - 2) = NuovaY(Ipunto)
        Next Ipunto
        ' Locals after the X3 corner, up to but not including the X4 corner, shift by -3.
        For Ipunto = NuoviPunti - 2 * NrRighe + 1 To NuoviPunti - 1
            XP(Ipunto + VecchioNrPunti - 3) = NuovaX(Ipunto)
            YP(Ipunto + VecchioNrPunti - 3) = NuovaY(Ipunto)
        Next Ipunto
        ' Punto04 is moved to the generated X4 position; Punto01 to Punto03 keep their
        ' coordinates.
        XP(Punto04) = NuovaX(NuoviPunti)
        YP(Punto04) = NuovaY(NuoviPunti)

        ' Points flagged at the start get back the coordinates saved before the merge.
        For Ipunto = 1 To NrPunti
            If PtoElimin(Ipunto) = -1 Then
                XP(Ipunto) = XG(Ipunto)
                YP(Ipunto) = YG(Ipunto)
            End If
        Next Ipunto
    End Sub

    ''' <summary>
    ''' Appends a single-column grid, numbered by RiordinaGriglia01 and placed by
    ''' AssegnaXYGriglia01, to the shared mesh. Existing points within 0.002 are reused through
    ''' Doppio. The other locals get new numbers shifted by -1 on the X2-X1 side, -2 on the middle
    ''' line and -3 on the X3-X4 side. This is because the X2, X1 and X3 corner locals become
    ''' Punto02, Punto01 and Punto03, and the last local becomes Punto04.
    ''' </summary>
    Public Sub IntegrazioneGriglia01(ByVal Punto01 As Object, ByVal Punto02 As Object, ByVal Punto03 As Object, _
       ByVal Punto04 As Object, ByVal TerrenoCorrente As Object)
        Dim Deltalato As Integer
        Dim DeltaElem As Integer
        Dim VecchioNrPunti As Integer
        Dim VecchioNrElem As Integer
        Dim IELEM As Integer
        Dim ISpezzato As Integer
        Dim Ipunto As Integer
        Dim IPunto02 As Integer
        Dim JJPunto As Integer, JJ As Integer
        Dim DeltaX As Single
        Dim Ibb As Integer
        Dim IPunto0 As Integer
        Dim XPP(), YPP() As Single 'puntatori ausiliari
        Dim PtoElimin() As Integer
        Dim XG(), YG() As Single

        ReDim PtoElimin(NrPunti + NuoviPunti + 1)
        ReDim XG(NrPunti + NuoviPunti + 1)
        ReDim YG(NrPunti + NuoviPunti + 1)

        If NrElem = 0 Then
            For IPunto02 = 1 To NrPunti
                PtoElimin(IPunto02) = -1
                XG(IPunto02) = XP(IPunto02)
                YG(IPunto02) = YP(IPunto02)
            Next IPunto02
        End If


        For IPunto02 = 1 To NrPunti
            For IELEM = 1 To NrElem
                For ISpezzato = 1 To 8
                    If ELEM(IELEM, ISpezzato) <> IPunto02 Then
                        PtoElimin(IPunto02) = -1
                        XG(IPunto02) = XP(IPunto02)
                        YG(IPunto02) = YP(IPunto02)
                        Exit For
                    End If
                Next ISpezzato
            Next IELEM
        Next IPunto02
        ' Unflagging the corners keeps the final restore from resetting the new coordinate of
        ' Punto04.
        PtoElimin(Punto01) = 0
        PtoElimin(Punto02) = 0
        PtoElimin(Punto03) = 0
        PtoElimin(Punto04) = 0

        NrRighe = Nr1ElMesh
        NrCol = Nr2ElMesh
        ReDim Doppio(NuoviPunti + 1)
        Dim IntermedInseriti As Integer = 0
        Dim DistLimite As Single = 0.002

Lab752:
        Dim IntermediTrovati As Integer = 0
        ' The X4 corner local is bound to Punto04 up front, so it is excluded from both matching
        ' and new numbering.
        Doppio(NuoviPunti) = Punto04

        For Ibb = 1 To NuoviPunti
            For Ipunto = 1 To NrPunti
                If Math.Abs(NuovaX(Ibb) - XP(Ipunto)) > DistLimite Then GoTo lab773
                If Math.Abs(NuovaY(Ibb) - YP(Ipunto)) > DistLimite Then GoTo lab773

                ' First match wins: once a local point has a partner, later existing points in
                ' tolerance are ignored.
                If Doppio(Ibb) > 0.5 Then GoTo lab773
                IntermedInseriti = IntermedInseriti + 1
                Doppio(Ibb) = Ipunto
                IntermediTrovati = IntermediTrovati + 1

lab773:     Next Ipunto
        Next Ibb
        ' Any match forces one more pass; the initializer after Lab752 resets the counter, and the
        ' second pass finds nothing new because matched entries are skipped.
        If IntermediTrovati > 0.5 Then GoTo Lab752

        Dim IntermediNuoviDaInserire As Integer
        IntermediNuoviDaInserire = 0
        For Ibb = 1 To NuoviPunti
            If Doppio(Ibb) < 0.5 Then IntermediNuoviDaInserire = IntermediNuoviDaInserire + 1
        Next Ibb
        VecchioNrPunti = NrPunti

        ' All NuoviPunti locals are counted into NrPunti, although the corner locals receive no
        ' coordinates below.
        NrPunti = NrPunti + NuoviPunti
        RidimLiberta2(VecchioNrPunti + 1, NrPunti + 1, LIBERTA, LIBERTA)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, XP, XP)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, YP, YP)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
        RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
        RiDimIntVettore(VecchioNrPunti + 1, NrPunti + 1, PtoSegnato, PtoSegnato)
        RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, ForzePunti, ForzePunti)

        VecchioNrElem = NrElem
        NrElem = NrElem + NuoviElementi
        If NrElem <> 0 Then
            Ridimensiona8(ELEM, ELEM, VecchioNrElem + 1, NrElem + 1)
            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, TipoEl, TipoEl)
            If VecchioNrElem = 0 Then
                ReDim ElSegnato(1)
                ReDim Sovracc(1)
                ReDim Sovracc1V(1)
                ReDim Sovracc1H(1)
                ReDim Sovracc2V(1)
                ReDim Sovracc2H(1)
                ReDim MatElem(1)
                ReDim CarElem(1, 2)
                ReDim TrapElem(1, 2)
            End If

            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, ElSegnato, ElSegnato)
            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, MatElem, MatElem)
            RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, TipoEl, TipoEl)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc, Sovracc)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc1V, Sovracc1V)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc2V, Sovracc2V)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc1H, Sovracc1H)
            RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc2H, Sovracc2H)
            RidimSingleMatrice2(VecchioNrElem + 1, NrElem + 1, CarElem, CarElem)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, ForzePunti, ForzePunti)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, TrapElem, TrapElem)

            ' Clears every element's mark, then marks only the appended rows.
            ReDim ElSegnato(NrElem + 1)
            For IELEM = VecchioNrElem + 1 To NrElem
                ElSegnato(IELEM) = 1
                MatElem(IELEM) = TerrenoCorrente
            Next IELEM

        End If
        ' One element per row. Slots 3, 2, 1 read Doppio at locals 2I - 1, 2I, 2I + 1 (offset -1),
        ' slots 4 and 8 lie on the middle line (offset -2), and slots 5 to 7 on the X3-X4 side
        ' (offset -3). With N = 2 and nothing matched, element 1 gets slot 4 = 6 + V - 2 = V + 4
        ' and slot 5 = 9 + V - 3, which is replaced by Punto03 below.
        For IELEM = 1 To NrRighe
            If Doppio(2 * IELEM - 1) < 0.5 Then ELEM(VecchioNrElem + IELEM, 3) = NewElem(IELEM, 3) + VecchioNrPunti - 1
            If Doppio(2 * IELEM - 1) > 0.5 Then ELEM(VecchioNrElem + IELEM, 3) = Doppio(2 * IELEM - 1)
            If Doppio(2 * IELEM) < 0.5 Then ELEM(VecchioNrElem + IELEM, 2) = NewElem(IELEM, 2) + VecchioNrPunti - 1
            If Doppio(2 * IELEM) > 0.5 Then ELEM(VecchioNrElem + IELEM, 2) = Doppio(2 * IELEM)
            If Doppio(2 * IELEM + 1) < 0.5 Then ELEM(VecchioNrElem + IELEM, 1) = NewElem(IELEM, 2) + VecchioNrPunti
            If Doppio(2 * IELEM + 1) > 0.5 Then ELEM(VecchioNrElem + IELEM, 1) = Doppio(2 * IELEM + 1)
            If Doppio(NewElem(IELEM, 4)) > 0.5 Then ELEM(VecchioNrElem + IELEM, 4) = Doppio(NewElem(IELEM, 4))
            If Doppio(NewElem(IELEM, 4)) < 0.5 Then ELEM(VecchioNrElem + IELEM, 4) = NewElem(IELEM, 4) + VecchioNrPunti - 2
            If Doppio(NewElem(IELEM, 5)) > 0.5 Then ELEM(VecchioNrElem + IELEM, 5) = Doppio(NewElem(IELEM, 5))
            If Doppio(NewElem(IELEM, 5)) < 0.5 Then ELEM(VecchioNrElem + IELEM, 5) = NewElem(IELEM, 5) + VecchioNrPunti - 3
            If Doppio(NewElem(IELEM, 6)) > 0.5 Then ELEM(VecchioNrElem + IELEM, 6) = Doppio(NewElem(IELEM, 6))
            If Doppio(NewElem(IELEM, 6)) < 0.5 Then ELEM(VecchioNrElem + IELEM, 6) = NewElem(IELEM, 6) + VecchioNrPunti - 3
            If Doppio(NewElem(IELEM, 7)) > 0.5 Then ELEM(VecchioNrElem + IELEM, 7) = Doppio(NewElem(IELEM, 7))
            If Doppio(NewElem(IELEM, 7)) < 0.5 Then ELEM(VecchioNrElem + IELEM, 7) = NewElem(IELEM, 7) + VecchioNrPunti - 3
            If Doppio(NewElem(IELEM, 8)) > 0.5 Then ELEM(VecchioNrElem + IELEM, 8) = Doppio(NewElem(IELEM, 8))
            If Doppio(NewElem(IELEM, 8)) < 0.5 Then ELEM(VecchioNrElem + IELEM, 8) = NewElem(IELEM, 8) + VecchioNrPunti - 2
        Next IELEM

        ' Slot 1 of the last row becomes Punto01, slots 3 and 5 of the first row Punto02 and
        ' Punto03, and slot 7 of the last row Punto04.
        ELEM(VecchioNrElem + NrRighe, 1) = Punto01
        ELEM(VecchioNrElem + 1, 3) = Punto02
        ELEM(VecchioNrElem + 1, 5) = Punto03
        ELEM(VecchioNrElem + NrRighe, 7) = Punto04

        For IELEM = VecchioNrElem + 1 To NrElem
            MatElem(IELEM) = TerrenoCorrente
        Next IELEM


        ' Locals 2 to 2N, between the X2 and X1 corners, take slots from VecchioNrPunti + 1 on.
        For Ipunto = 2 To 2 * NrRighe
            XP(Ipunto + VecchioNrPunti - 1) = NuovaX(Ipunto)
            YP(Ipunto + VecchioNrPunti - 1) = NuovaY(Ipunto)
        Next Ipunto
        ' Middle-line locals 2N + 2 to 3N + 2 follow, shifted by -2.
        For Ipunto = 2 * NrRighe + 2 To NuoviPunti - 2 * NrRighe - 1
            XP(Ipunto + VecchioNrPunti - 2) = NuovaX(Ipunto)
            YP(Ipunto + VecchioNrPunti - 2) = NuovaY(Ipunto)
        Next Ipunto
        ' X3-X4 side locals between its two corners, shifted by -3; with N = 2, locals 10 to 12 go
        ' to V + 7 to V + 9.
        For Ipunto = NuoviPunti - 2 * NrRighe + 1 To NuoviPunti - 1
            XP(Ipunto + VecchioNrPunti - 3) = NuovaX(Ipunto)
            YP(Ipunto + VecchioNrPunti - 3) = NuovaY(Ipunto)
        Next Ipunto

        ' Only Punto04 is moved onto the generated grid.
        XP(Punto04) = NuovaX(NuoviPunti)
        YP(Punto04) = NuovaY(NuoviPunti)

        For Ipunto = 1 To NrPunti
            If PtoElimin(Ipunto) = -1 Then
                XP(Ipunto) = XG(Ipunto)
                YP(Ipunto) = YG(Ipunto)
            End If
        Next Ipunto

    End Sub

    ''' <summary>
    ''' Adds one eight-node element on the existing corners Punto01 to Punto04, with midsides at the
    ''' midpoints of the straight sides 1-2, 2-3, 3-4 and 4-1. Each midside reuses an existing point
    ''' within 0.002 on both axes or becomes a new point appended after NrPunti. The element row is
    ''' appended to ELEM with material TerrenoCorrente.
    ''' </summary>
    Public Sub IntegrazioneGriglia1Elem(ByVal Punto01 As Object, ByVal Punto02 As Object, ByVal Punto03 As Object, _
        ByVal Punto04 As Object, ByVal TerrenoCorrente As Object)
        Dim Cont As Integer
        Dim IntermediTrovati As Integer
        Dim IntermedInseriti As Integer
        Dim NuoviPuntiintrodotti As Integer
        Dim VecchioNrPunti As Integer
        Dim VecchioNrElem As Integer
        Dim NrNuoviP As Integer
        Dim Ipt As Integer
        Dim IElemento As Integer
        Dim Ipunto As Integer
        Dim IAlt As Integer
        Dim ISpezzato As Integer
        Dim PuntoMM(9) As Integer
        Dim DistLimite As Single
        Dim XX(9) As Single
        Dim YY(9) As Single

        NuoviPunti = 8
        ReDim Doppio(NuoviPunti + 1)
        ReDim NuovaX(9), NuovaY(9)

        XX(1) = XP(Punto01)
        XX(3) = XP(Punto02)
        XX(5) = XP(Punto03)
        XX(7) = XP(Punto04)
        YY(1) = YP(Punto01)
        YY(3) = YP(Punto02)
        YY(5) = YP(Punto03)
        YY(7) = YP(Punto04)
        ' Midsides are straight-side midpoints: with Punto01 at (0, 0) and Punto02 at (0, 4), slot
        ' 2 is (0, 2).
        XX(2) = (XP(Punto01) + XP(Punto02)) / 2
        YY(2) = (YP(Punto01) + YP(Punto02)) / 2
        XX(4) = (XP(Punto02) + XP(Punto03)) / 2
        YY(4) = (YP(Punto02) + YP(Punto03)) / 2
        XX(6) = (XP(Punto03) + XP(Punto04)) / 2
        YY(6) = (YP(Punto03) + YP(Punto04)) / 2
        XX(8) = (XP(Punto01) + XP(Punto04)) / 2
        YY(8) = (YP(Punto01) + YP(Punto04)) / 2

        VecchioNrElem = NrElem

        IntermedInseriti = 0
        DistLimite = 0.002
        ' Corner slots take the given point numbers and are searched below only if a given number
        ' is 0.
        PuntoMM(1) = Punto01
        PuntoMM(3) = Punto02
        PuntoMM(5) = Punto03
        PuntoMM(7) = Punto04

        For IElemento = 1 To NrPunti
            For Ipt = 2 To 8 Step 2
                ' The slot is reset on every outer pass, so after this loop only a match with
                ' point NrPunti remains; the search below settles the other midsides.
                PuntoMM(Ipt) = 0
                If Math.Abs(XP(IElemento) - XX(Ipt)) < DistLimite And Math.Abs(YP(IElemento) - YY(Ipt)) < DistLimite Then PuntoMM(Ipt) = IElemento
            Next Ipt
        Next IElemento

        'inizio di punti nuovi da introdurre
        NuoviPuntiintrodotti = 0
        For Ipt = 1 To 8
            If PuntoMM(Ipt) = 0 Then
                ' Esiste il punto nei vecchi punti?
                For IElemento = 1 To NrPunti
                    ' No Exit For: when several existing points lie within tolerance, the
                    ' highest-numbered one is kept.
                    If Math.Abs(XP(IElemento) - XX(Ipt)) < DistLimite And Math.Abs(YP(IElemento) - YY(Ipt)) < DistLimite Then PuntoMM(Ipt) = IElemento
                Next IElemento
                If PuntoMM(Ipt) = 0 Then
                    ' se NO
                    ' Inserire il nuovo punto
                    NuoviPuntiintrodotti = NuoviPuntiintrodotti + 1
                    ' New numbers follow NrPunti in slot order, and NuovaX/NuovaY store
                    ' coordinates in that same order, so a new point's coordinates sit at its
                    ' number minus NrPunti.
                    PuntoMM(Ipt) = NrPunti + NuoviPuntiintrodotti
                    NuovaX(NuoviPuntiintrodotti) = XX(Ipt)
                    NuovaY(NuoviPuntiintrodotti) = YY(Ipt)

                End If
            End If
        Next Ipt


        ' The element row is appended at the new last index NrElem.
        NrElem = NrElem + 1
        Ridimensiona8(ELEM, ELEM, VecchioNrElem + 1, NrElem + 1)

        RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, TipoEl, TipoEl)
        RiDimIntVettore(VecchioNrElem + 1, NrElem + 1, MatElem, MatElem)
        RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc1H, Sovracc1H)
        RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc2H, Sovracc2H)
        RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc1V, Sovracc1V)
        RidimSingleVettore(VecchioNrElem + 1, NrElem + 1, Sovracc2V, Sovracc2V)

        ' ReDim without Preserve clears every element's mark, and none is set afterwards.
        ReDim ElSegnato(NrElem + 1)
        For ISpezzato = 1 To 8
            ELEM(NrElem, ISpezzato) = PuntoMM(ISpezzato)
        Next ISpezzato
        MatElem(NrElem) = TerrenoCorrente

        VecchioNrPunti = NrPunti

        ' NrPunti grows only by the points actually created; with every midside matched, the point
        ' arrays are left as they are.
        NrPunti = NrPunti + NuoviPuntiintrodotti
        If NuoviPuntiintrodotti <> 0 Then
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, XP, XP)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, YP, YP)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
            RidimLiberta2(VecchioNrPunti + 1, NrPunti + 1, LIBERTA, LIBERTA)
            ReDim PtoSegnato(NrPunti + 1)
            For Ipunto = VecchioNrPunti + 1 To NrPunti

                ' Ipunto - VecchioNrPunti recovers the creation order used when the coordinates
                ' were stored.
                XP(Ipunto) = NuovaX(Ipunto - VecchioNrPunti)
                YP(Ipunto) = NuovaY(Ipunto - VecchioNrPunti)
            Next Ipunto

        End If

    End Sub
    ''' <summary>
    ''' Adds one eight-node element on Punto01 to Punto04 by matching all eight nodes, corners
    ''' included, against existing points within 0.002 through Doppio, and appending the unmatched
    ''' ones in slot order. It also sets Nr1ElMesh, Nr2ElMesh, NrRighe and NrCol to 1, so the grid
    ''' counters then describe one element.
    ''' </summary>
    Public Sub OldIntegrazioneGriglia1Elem(ByVal Punto01 As Object, ByVal Punto02 As Object, ByVal Punto03 As Object, _
        ByVal Punto04 As Object, ByVal TerrenoCorrente As Object)

        Dim Cont As Integer
        Dim IntermediTrovati As Integer
        Dim VecchioNrPunti As Integer
        Dim VecchioNrElem As Integer
        Dim NrNuoviP As Integer
        Dim Ipt As Integer
        Dim IelEmento As Integer
        Dim Ipunto As Integer
        Dim IAlt As Integer
        Dim ISpezzato As Integer
        Dim PuntoMM(8) As Integer
        Dim DistLimite As Single
        Dim XX(9) As Single
        Dim YY(9) As Single

        NuoviPunti = 8
        ReDim Doppio(NuoviPunti + 1)
        ReDim NuovaX(9), NuovaY(9)

        Cont = 0
        DistLimite = 0.002
        NrRighe = 1
        NrCol = 1
        Nr1ElMesh = 1
        Nr2ElMesh = 1


        XX(1) = XP(Punto01)
        XX(3) = XP(Punto02)
        XX(5) = XP(Punto03)
        XX(7) = XP(Punto04)

        YY(1) = YP(Punto01)
        YY(3) = YP(Punto02)
        YY(5) = YP(Punto03)
        YY(7) = YP(Punto04)

        ' Slots 2, 4 and 6 average their neighbouring corners; slot 8 closes the loop between
        ' corners 1 and 7.
        For Ipt = 2 To 6 Step 2
            XX(Ipt) = (XX(Ipt - 1) + XX(Ipt + 1)) / 2
            YY(Ipt) = (YY(Ipt - 1) + YY(Ipt + 1)) / 2
        Next Ipt
        XX(8) = (XX(1) + XX(7)) / 2
        YY(8) = (YY(1) + YY(7)) / 2


lab752:
        IntermediTrovati = 0
        ' Corners are matched too, so a given corner resolves to the lowest-numbered point in
        ' tolerance, which may be a different point at the same place rather than the given one.
        For Ipt = 1 To NuoviPunti
            For Ipunto = 1 To NrPunti
                If Math.Abs(XX(Ipt) - XP(Ipunto)) > DistLimite Then GoTo lab773
                If Math.Abs(YY(Ipt) - YP(Ipunto)) > DistLimite Then GoTo lab773

                If Doppio(Ipt) > 0.5 Then GoTo lab773
                Cont = Cont + 1
                Doppio(Ipt) = Ipunto
                IntermediTrovati = IntermediTrovati + 1

lab773:     Next Ipunto
        Next Ipt
        ' A pass with matches triggers one more pass, which finds none because matched slots are
        ' skipped.
        If IntermediTrovati > 0.5 Then GoTo lab752

        NrNuoviP = 0
        ' Unmatched slots are queued in slot order; the queue position decides the new point
        ' number below.
        For Ipt = 1 To NuoviPunti
            If Doppio(Ipt) < 0.5 Then
                NrNuoviP = NrNuoviP + 1
                NuovaX(NrNuoviP) = XX(Ipt)
                NuovaY(NrNuoviP) = YY(Ipt)
            End If
        Next Ipt
        ' Every node already exists, so only the element row is added, taken straight from Doppio.
        If NrNuoviP = 0 Then
            ' In this branch VecchioNrElem holds the new count and IAlt the old one.
            VecchioNrElem = NrElem + 1
            IAlt = NrElem
            NrElem = VecchioNrElem
            Ridimensiona8(ELEM, ELEM, IAlt + 1, NrElem + 1)
            RiDimIntVettore(IAlt + 1, NrElem + 1, TipoEl, TipoEl)
            RiDimIntVettore(IAlt + 1, NrElem + 1, MatElem, MatElem)
            MatElem(NrElem) = TerrenoCorrente
            For ISpezzato = 1 To 8
                ELEM(NrElem, ISpezzato) = Doppio(ISpezzato)
            Next ISpezzato

        Else
            VecchioNrPunti = NrPunti
            NrPunti = NrPunti + NrNuoviP
            ' The point arrays go through the resize helpers before the new coordinates are
            ' written into them.
            RidimLiberta2(VecchioNrPunti + 1, NrPunti + 1, LIBERTA, LIBERTA)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, XP, XP)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, YP, YP)
            For Ipunto = 1 To NrNuoviP
                XP(VecchioNrPunti + Ipunto) = NuovaX(Ipunto)
                YP(VecchioNrPunti + Ipunto) = NuovaY(Ipunto)
            Next Ipunto
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
            RiDimIntVettore(VecchioNrPunti + 1, NrPunti + 1, PtoSegnato, PtoSegnato)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, ForzePunti, ForzePunti)

            VecchioNrElem = NrElem + 1
            IAlt = NrElem
            NrElem = VecchioNrElem
            If IAlt <> 0 Then
                Ridimensiona8(ELEM, ELEM, IAlt + 1, NrElem + 1)
                RiDimIntVettore(IAlt + 1, NrElem + 1, TipoEl, TipoEl)
                RiDimIntVettore(IAlt + 1, NrElem + 1, MatElem, MatElem)

                RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc, Sovracc)
                RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc1V, Sovracc1V)
                RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc2V, Sovracc2V)
                RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc1H, Sovracc1H)
                RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc2H, Sovracc2H)
                RiDimIntVettore(IAlt + 1, NrElem + 1, ElSegnato, ElSegnato)
            End If
            ' First element in the mesh: the per-element arrays are created with one slot so the
            ' calls below have something to extend.
            If IAlt = 0 Then
                ReDim ElSegnato(1)
                ReDim Sovracc(1)
                ReDim Sovracc1V(1)
                ReDim Sovracc1H(1)
                ReDim Sovracc2V(1)
                ReDim Sovracc2H(1)
                ReDim MatElem(1)
                ReDim CarElem(1, 2)
                ReDim TrapElem(1, 2)
            End If


            RiDimIntVettore(IAlt + 1, NrElem + 1, TipoEl, TipoEl)
            RiDimIntVettore(IAlt + 1, NrElem + 1, ElSegnato, ElSegnato)
            RiDimIntVettore(IAlt + 1, NrElem + 1, MatElem, MatElem)

            RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc, Sovracc)
            RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc1V, Sovracc1V)
            RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc2V, Sovracc2V)
            RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc1H, Sovracc1H)
            RidimSingleVettore(IAlt + 1, NrElem + 1, Sovracc2H, Sovracc2H)

            RidimSingleMatrice2(IAlt + 1, NrElem + 1, CarElem, CarElem)

            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoV, CarPuntoV)
            RidimSingleVettore(VecchioNrPunti + 1, NrPunti + 1, CarPuntoH, CarPuntoH)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, ForzePunti, ForzePunti)
            RidimSingleMatrice2(VecchioNrPunti + 1, NrPunti + 1, TrapElem, TrapElem)

            MatElem(NrElem) = TerrenoCorrente
            ' ReDim clears all marks; only the new element is marked 1.
            ReDim ElSegnato(NrElem + 1)
            For Ipunto = IAlt + 1 To NrElem
                ElSegnato(Ipunto) = 1
            Next Ipunto

            ' ISpezzato counts the queued new points: each slot without a match takes the next
            ' number after VecchioNrPunti, matching the queue order. Example: if only slots 2 and
            ' 6 are unmatched, slot 2 gets VecchioNrPunti + 1 and slot 6 gets VecchioNrPunti + 2.
            ISpezzato = 1

            If Doppio(1) <> 0 Then
                ELEM(NrElem, 1) = Doppio(1)
            Else
                ELEM(NrElem, 1) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            If Doppio(2) <> 0 Then
                ELEM(NrElem, 2) = Doppio(2)
            Else
                ELEM(NrElem, 2) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If

            If Doppio(3) <> 0 Then
                ELEM(NrElem, 3) = Doppio(3)
            Else
                ELEM(NrElem, 3) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            If Doppio(4) <> 0 Then
                ELEM(NrElem, 4) = Doppio(4)
            Else
                ELEM(NrElem, 4) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            If Doppio(5) <> 0 Then
                ELEM(NrElem, 5) = Doppio(5)
            Else
                ELEM(NrElem, 5) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            If Doppio(6) <> 0 Then
                ELEM(NrElem, 6) = Doppio(6)
            Else
                ELEM(NrElem, 6) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            If Doppio(7) <> 0 Then
                ELEM(NrElem, 7) = Doppio(7)
            Else
                ELEM(NrElem, 7) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            If Doppio(8) <> 0 Then
                ELEM(NrElem, 8) = Doppio(8)
            Else
                ELEM(NrElem, 8) = VecchioNrPunti + ISpezzato
                ISpezzato = ISpezzato + 1
            End If
            MatElem(NrElem) = TerrenoCorrente

        End If

    End Sub

    ''' <summary>
    ''' Deletes point BP by moving XP, YP and LIBERTA columns 1 and 2 of every later point down one
    ''' index, and lowering every element reference at or above BP by one. References equal to BP
    ''' are lowered too, so no element may still use BP; BeccaPunti calls this only for points no
    ''' element references.
    ''' </summary>
    Public Sub RiduciPunti(ByVal BP As Object)
        Dim Ipunto As Object
        Dim IElemento As Integer
        Dim ISpezzato As Integer
        ' BP below 1 leaves everything unchanged.
        If BP < 1 Then Exit Sub

        For Ipunto = BP To NrPunti - 1
            XP(Ipunto) = XP(Ipunto + 1)
            YP(Ipunto) = YP(Ipunto + 1)
            LIBERTA(Ipunto, 1) = LIBERTA(Ipunto + 1, 1)
            LIBERTA(Ipunto, 2) = LIBERTA(Ipunto + 1, 2)
        Next Ipunto

        For IElemento = 1 To NrElem
            For ISpezzato = 1 To 8
                ' Example with BP = 5: references 5 and 7 become 4 and 6, while reference 3 stays.
                If ELEM(IElemento, ISpezzato) >= BP Then ELEM(IElemento, ISpezzato) = ELEM(IElemento, ISpezzato) - 1
            Next ISpezzato
        Next IElemento
        ' NrPunti1 keeps the count from before the removal.
        NrPunti1 = NrPunti
        NrPunti = NrPunti - 1
    End Sub

    ''' <summary>
    ''' Assigns four point numbers to corner roles. It finds the lowest point in Y, then the other
    ''' point joined to it by the line of smallest absolute slope; of that pair, the one with
    ''' smaller X becomes Punto01 and the other Punto04. Of the remaining two, the one with smaller
    ''' X becomes Punto02 and the other Punto03. Vertical lines count as slope 1e10, and ties keep
    ''' the earlier candidate.
    ''' </summary>
    Public Sub Riordina4Punti(ByRef PuntoPrimo As Object, ByRef PuntoSecondo As Object, ByRef PuntoTerzo As Object, ByRef PuntoQuarto As Object, ByRef Xpunto41 As Object, ByRef Ypunto41 As Object, _
                              ByRef Punto01 As Object, ByRef Punto02 As Object, ByRef Punto03 As Object, ByRef Punto04 As Object)

        'Case 2:Ricerca dei punti appartenenti al lato 2-3 (N.P.1 < suoi Pti < N.P.2)   P1---O---P3
        'sia 3-4 (N.P.2 < suoi Pti < N.P.4) (N.p.1 >< pti di 3-4)                       O         O
        'sia 4-1 (N.P.1 > suoi Pti) (N.p.3 >< pti di 4-1)                               P2---O---P4
        Dim Pc12, Pc13, Pc14, Pc23 As Double 'coefficenti angolari riferiti appunto
        Dim Pc24, Pc34 As Double 'alle rette 1-2, 1-3, 1-4, 2-3, 2-4, 3-4
        Dim PCMin As Double 'coeff. angol.minimi
        Dim NPMin As Integer, NPCMin As Integer 'n. punto inizio retta con Pc.min.
        Dim Dpx12 As Integer 'deltaX retta 1-2
        Dim Dpx13 As Integer
        Dim Dpx14 As Integer
        Dim Dpx23 As Integer
        Dim Dpx24 As Integer
        Dim Dpx34 As Integer
        Dim PuntoA As Integer     'Punto1
        Dim PuntoB As Integer   'Punto2
        Dim PuntoC As Integer   'Punto3
        Dim PuntoD As Integer
        Dim Cp(6) As Object 'coeff angolare rette da punti disponibili
        Dim Npc(6) As Object        'n.punto iniz calcolo coeff angolare retta
        Dim PuntoMN, PuntoFN, PuntoMX As Integer
        Dim PuntoNPC As Single
        Dim PuntoFNReale, PuntoMXReale As Integer

        PuntoA = PuntoPrimo
        PuntoB = PuntoSecondo
        PuntoC = PuntoTerzo
        PuntoD = PuntoQuarto
        Dim YYMin As Single
        NPMin = 1
        ' Strict < keeps the first of several points sharing the lowest Y.
        YYMin = YP(PuntoA)
        If YP(PuntoB) < YYMin Then
            NPMin = 2
            YYMin = YP(PuntoB)
        End If
        If YP(PuntoC) < YYMin Then
            NPMin = 3
            YYMin = YP(PuntoC)
        End If
        If YP(PuntoD) < YYMin Then
            NPMin = 4
            YYMin = YP(PuntoD)
        End If
        If NPMin = 1 Then
            If XP(PuntoB) <> XP(PuntoA) Then Pc12 = (YP(PuntoB) - YP(PuntoA)) / (XP(PuntoB) - XP(PuntoA))
            ' A vertical line is given slope 1e10 so that it loses against any finite slope.
            If XP(PuntoB) = XP(PuntoA) Then Pc12 = 10 ^ 10
            If XP(PuntoC) <> XP(PuntoA) Then Pc13 = (YP(PuntoC) - YP(PuntoA)) / (XP(PuntoC) - XP(PuntoA))
            If XP(PuntoC) = XP(PuntoA) Then Pc13 = 10 ^ 10
            If XP(PuntoD) <> XP(PuntoA) Then Pc14 = (YP(PuntoD) - YP(PuntoA)) / (XP(PuntoD) - XP(PuntoA))
            If XP(PuntoD) = XP(PuntoA) Then Pc14 = 10 ^ 10
            ' Example: A (0, 0), B (0, 5), C (4, 6), D (5, 1). A is lowest, and its slopes to B, C
            ' and D are 1e10, 1.5 and 0.2, so D is picked.
            PCMin = Math.Abs(Pc12)
            NPCMin = 2
            If PCMin > Math.Abs(Pc13) Then
                PCMin = Math.Abs(Pc13)
                NPCMin = 3
            End If
            If PCMin > Math.Abs(Pc14) Then
                PCMin = Math.Abs(Pc14)
                NPCMin = 4
            End If
        End If
        If NPMin = 2 Then
            If XP(PuntoB) <> XP(PuntoA) Then Pc12 = (YP(PuntoB) - YP(PuntoA)) / (XP(PuntoB) - XP(PuntoA))
            If XP(PuntoB) = XP(PuntoA) Then Pc12 = 10 ^ 10
            If XP(PuntoC) <> XP(PuntoB) Then Pc23 = (YP(PuntoC) - YP(PuntoB)) / (XP(PuntoC) - XP(PuntoB))
            If XP(PuntoC) = XP(PuntoB) Then Pc23 = 10 ^ 10
            If XP(PuntoD) <> XP(PuntoB) Then Pc24 = (YP(PuntoD) - YP(PuntoB)) / (XP(PuntoD) - XP(PuntoB))
            If XP(PuntoD) = XP(PuntoB) Then Pc24 = 10 ^ 10
            PCMin = Math.Abs(Pc12)
            NPCMin = 1
            If PCMin > Math.Abs(Pc23) Then
                PCMin = Math.Abs(Pc23)
                NPCMin = 3
            End If
            If PCMin > Math.Abs(Pc24) Then
                PCMin = Math.Abs(Pc24)
                NPCMin = 4
            End If
        End If
        If NPMin = 3 Then
            If XP(PuntoA) <> XP(PuntoC) Then Pc13 = (YP(PuntoC) - YP(PuntoA)) / (XP(PuntoC) - XP(PuntoA))
            If XP(PuntoA) = XP(PuntoC) Then Pc13 = 10 ^ 10
            If XP(PuntoB) <> XP(PuntoC) Then Pc23 = (YP(PuntoC) - YP(PuntoB)) / (XP(PuntoC) - XP(PuntoB))
            If XP(PuntoB) = XP(PuntoC) Then Pc23 = 10 ^ 10
            If XP(PuntoD) <> XP(PuntoC) Then Pc34 = (YP(PuntoD) - YP(PuntoC)) / (XP(PuntoD) - XP(PuntoC))
            If XP(PuntoD) = XP(PuntoC) Then Pc34 = 10 ^ 10
            PCMin = Math.Abs(Pc13)
            NPCMin = 1
            If PCMin > Math.Abs(Pc23) Then
                PCMin = Math.Abs(Pc23)
                NPCMin = 2
            End If
            If PCMin > Math.Abs(Pc34) Then
                PCMin = Math.Abs(Pc34)
                NPCMin = 4
            End If
        End If
        If NPMin = 4 Then
            If XP(PuntoA) <> XP(PuntoD) Then Pc14 = (YP(PuntoD) - YP(PuntoA)) / (XP(PuntoD) - XP(PuntoA))
            If XP(PuntoA) = XP(PuntoD) Then Pc14 = 10 ^ 10
            If XP(PuntoB) <> XP(PuntoD) Then Pc24 = (YP(PuntoD) - YP(PuntoB)) / (XP(PuntoD) - XP(PuntoB))
            If XP(PuntoB) = XP(PuntoD) Then Pc24 = 10 ^ 10
            If XP(PuntoD) <> XP(PuntoC) Then Pc34 = (YP(PuntoD) - YP(PuntoC)) / (XP(PuntoD) - XP(PuntoC))
            If XP(PuntoD) = XP(PuntoC) Then Pc34 = 10 ^ 10
            PCMin = Math.Abs(Pc14)
            NPCMin = 1
            If PCMin > Math.Abs(Pc24) Then
                PCMin = Math.Abs(Pc24)
                NPCMin = 2
            End If
            If PCMin > Math.Abs(Pc34) Then
                PCMin = Math.Abs(Pc34)
                NPCMin = 3
            End If
        End If
        PuntoMN = NPMin
        ' PuntoFN ends as the higher of the two remaining role numbers because later tests
        ' overwrite earlier ones; PuntoMX is then the other one.
        If NPMin <> 1 And NPCMin <> 1 Then PuntoFN = 1
        If NPMin <> 2 And NPCMin <> 2 Then PuntoFN = 2
        If NPMin <> 3 And NPCMin <> 3 Then PuntoFN = 3
        If NPMin <> 4 And NPCMin <> 4 Then PuntoFN = 4
        If NPMin <> 1 And NPCMin <> 1 And PuntoFN <> 1 Then PuntoMX = 1
        If NPMin <> 2 And NPCMin <> 2 And PuntoFN <> 2 Then PuntoMX = 2
        If NPMin <> 3 And NPCMin <> 3 And PuntoFN <> 3 Then PuntoMX = 3
        If NPMin <> 4 And NPCMin <> 4 And PuntoFN <> 4 Then PuntoMX = 4
        ' The four roles must be a permutation of 1 to 4, whose sum is 10; otherwise execution
        ' breaks into the debugger.
        Dim S As Integer = NPMin + NPCMin + PuntoFN + PuntoMX
        If S <> 10 Then System.Diagnostics.Debugger.Break()
        If NPMin = 1 Then PuntoMN = PuntoPrimo
        If NPMin = 2 Then PuntoMN = PuntoSecondo
        If NPMin = 3 Then PuntoMN = PuntoTerzo
        If NPMin = 4 Then PuntoMN = PuntoQuarto
        If NPCMin = 1 Then PuntoNPC = PuntoPrimo
        If NPCMin = 2 Then PuntoNPC = PuntoSecondo
        If NPCMin = 3 Then PuntoNPC = PuntoTerzo
        If NPCMin = 4 Then PuntoNPC = PuntoQuarto
        If PuntoFN = 1 Then PuntoFNReale = PuntoPrimo
        If PuntoFN = 2 Then PuntoFNReale = PuntoSecondo
        If PuntoFN = 3 Then PuntoFNReale = PuntoTerzo
        If PuntoFN = 4 Then PuntoFNReale = PuntoQuarto
        If PuntoMX = 1 Then PuntoMXReale = PuntoPrimo
        If PuntoMX = 2 Then PuntoMXReale = PuntoSecondo
        If PuntoMX = 3 Then PuntoMXReale = PuntoTerzo
        If PuntoMX = 4 Then PuntoMXReale = PuntoQuarto

        ' In the example, A (X = 0) becomes Punto01 and D (X = 5) becomes Punto04.
        Punto01 = PuntoMN
        Punto04 = PuntoNPC
        If XP(PuntoNPC) < XP(PuntoMN) Then
            Punto01 = PuntoNPC
            Punto04 = PuntoMN
        End If
        'Controllo posizionamento a 3 e a 4

        Punto02 = PuntoFNReale
        ' The remaining points in the example are B and C; B has the smaller X, so B becomes
        ' Punto02 and C becomes Punto03.
        Punto03 = PuntoMXReale
        If XP(PuntoMXReale) < XP(PuntoFNReale) Then
            Punto02 = PuntoMXReale
            Punto03 = PuntoFNReale
        End If
    End Sub

    ''' <summary>
    ''' Acts only on elements whose TipoEl is 2 or 4. It raises every slot of every element after
    ''' El00 by NPtiNuovi, then moves the XP/YP entries above ELEM(El00, 7) up by NPtiNuovi.
    ''' </summary>
    Public Sub InserisciPuntiIntermediGriglia(ByVal El00 As Integer, ByVal NPtiNuovi As Integer)
        Dim IElemento As Integer
        Dim IElementoMem As Integer
        Dim Ilato As Integer
        Dim ISpezzato As Integer
        Dim IPunto As Integer

        If TipoEl(El00) <> 2 And TipoEl(El00) <> 4 Then
            Exit Sub
        Else
            '       aggiornamento di tutti gli elementi ///per i collineari 
            IElementoMem = NrElem
            ' Every slot is raised, whatever point it names.
            For IElemento = IElementoMem To El00 + 1 Step -1
                For ISpezzato = 1 To 8
                    ELEM(IElemento, ISpezzato) = ELEM(IElemento, ISpezzato) + NPtiNuovi
                Next ISpezzato
            Next IElemento
            '        aggiornamento dei primi 4 elementi
            Ilato = ELEM(El00, 7)
            ' Walks downward so each source is read before being overwritten: with NPtiNuovi = 3
            ' and NrPunti = 20, XP(20) takes XP(17) before XP(17) takes XP(14). NrPunti must
            ' already include the new points, since it is the top index written.
            For IPunto = NrPunti To Ilato + 1 Step -1
                XP(IPunto) = XP(IPunto - NPtiNuovi)
                YP(IPunto) = YP(IPunto - NPtiNuovi)
            Next IPunto
        End If
    End Sub

    ''' <summary>
    ''' Builds the local numbering of an Nr1ElMesh-row by Nr2ElMesh-column grid in NewElem and sets
    ''' NuoviPunti, NuoviElementi, NrRighe and NrCol for the merge. Each column line holds 2N + 1
    ''' points and is followed by N + 1 middle points, so a column block spans 3N + 2 numbers.
    ''' Elements are counted column by column, rows inside. The coordinate arrays are re-created
    ''' empty, so this must run before NuovaX and NuovaY are filled.
    ''' </summary>
    Public Sub RiordinaGriglia(ByVal XP1 As Object, ByVal YP1 As Object, ByVal XP2 As Object, ByVal YP2 As Object, ByVal XP3 As Object, ByVal YP3 As Object, ByVal XP4 As Object, ByVal YP4 As Object)
        'Non riordina niente ma aggiorna le matrici utilizzate
        Dim Ra As Integer
        Dim NrPuntiGriglia As Integer

        ' 3·N1·N2 + 2(N1 + N2) + 1 points; two rows and two columns give 21, the last being the X4
        ' corner.
        NrPuntiGriglia = 3 * Nr1ElMesh * Nr2ElMesh + 2 * (Nr1ElMesh + Nr2ElMesh) + 1
        NuoviElementi = Nr1ElMesh * Nr2ElMesh
        NrRighe = Nr1ElMesh
        NrCol = Nr2ElMesh
        NuoviPunti = NrPuntiGriglia

        Ra = 0
        ReDim NewElem(NuoviElementi + 1, 9)
        For IColonne As Integer = 1 To NrCol
            For IRighe As Integer = 1 To NrRighe
                Ra = Ra + 1
                ' Corner 1 of row r in column c is the third point of the column block plus two
                ' per row; with N = 2 the block is 8 long, so element (c = 2, r = 2) gets slot 1 =
                ' 3 + 8 + 2 = 13.
                NewElem(Ra, 1) = 3 + (IColonne - 1) * (3 * NrRighe + 2) + 2 * (IRighe - 1)

                ' Slots 2 and 3 are the two numbers below slot 1 on the same column line.
                NewElem(Ra, 2) = -1 + NewElem(Ra, 1)
                NewElem(Ra, 3) = -2 + NewElem(Ra, 1)
                ' Slot 4 is row r's point on the middle line after column c's left line; slot 8 is
                ' the next number on that line.
                NewElem(Ra, 4) = (1 + 2 * NrRighe) * IColonne + (NrRighe + 1) * (IColonne - 1) + IRighe
                ' Slot 5 starts on the next column line and slots 6 and 7 follow it; element (1,
                ' 1) with N = 2 reads 3, 2, 1, 6, 9, 10, 11, 7.
                NewElem(Ra, 5) = (1 + 2 * NrRighe) * IColonne + (NrRighe + 1) * IColonne + (IRighe - 1) * 2 + 1
                NewElem(Ra, 6) = 1 + NewElem(Ra, 5)
                NewElem(Ra, 7) = 2 + NewElem(Ra, 5)
                NewElem(Ra, 8) = 1 + NewElem(Ra, 4)

                For ISpezzato As Integer = 1 To 8
                Next ISpezzato
            Next IRighe
        Next IColonne
        ' Clears any coordinates left over from an earlier grid.
        ReDim NuovaX(NrPuntiGriglia + 1)
        ReDim NuovaY(NrPuntiGriglia + 1)

    End Sub

    Public Sub RiordinaGriglia01(ByVal XP1 As Object, ByVal YP1 As Object, ByVal XP2 As Object, ByVal YP2 As Object, ByVal XP3 As Object, ByVal YP3 As Object, ByVal XP4 As Object, ByVal YP4 As Object)
        'Non riordina niente ma aggiorna le matrici utilizzate
        Dim NrPuntiGriglia As Integer
        NrPuntiGriglia = 5 * Nr1ElMesh + 3
        NuoviElementi = Nr1ElMesh
        NrRighe = Nr1ElMesh
        NuoviPunti = NrPuntiGriglia

        ReDim NewElem(NuoviElementi + 1, 9)
        Dim IRighe As Integer
        For IRighe = 1 To NrRighe
            ' With N = 2, element 1 reads 3, 2, 1, 6, 9, 10, 11, 7 and element 2 reads 5, 4, 3, 7,
            ' 11, 12, 13, 8, so they share locals 3, 7 and 11.
            NewElem(IRighe, 1) = (IRighe - 1) * 2 + 3
            NewElem(IRighe, 2) = NewElem(IRighe, 1) - 1
            NewElem(IRighe, 3) = NewElem(IRighe, 1) - 2
            NewElem(IRighe, 4) = 2 * NrRighe + IRighe + 1
            NewElem(IRighe, 5) = 3 * NrRighe + (IRighe - 1) * 2 + 3
            NewElem(IRighe, 6) = NewElem(IRighe, 5) + 1
            NewElem(IRighe, 7) = NewElem(IRighe, 6) + 1
            NewElem(IRighe, 8) = NewElem(IRighe, 4) + 1
        Next IRighe

    End Sub

    ''' <summary>
    ''' Splits element ElemInAnalisi along the line from its slot 5 corner to its slot 1 corner.
    ''' Later elements move up one index to free ElemInAnalisi + 1, and three new points are placed
    ''' on that line at quarter steps. The original takes them in slots 6, 7, 8 and becomes TipoEl
    ''' 1; the copy keeps slots 1 and 5 to 8, takes them in slots 4, 3, 2, and becomes TipoEl 2.
    ''' </summary>
    Public Sub Triangoli2Tipo2(ByVal Elemento As Object)
        Dim iElemento02 As Integer
        Dim ISpezzato As Integer
        Dim Ipunto As Integer
        Dim iNuovoPunto As Integer

        ' NrElem is raised first, so the resize range NrElem + 1 to NrElem + 2 reaches one past
        ' the new count.
        NrElem = NrElem + 1
        RiDimIntVettore(NrElem + 1, NrElem + 2, TipoEl, TipoEl)
        Ridimensiona8(ELEM, ELEM, NrElem + 1, NrElem + 2)
        RiDimIntVettore(NrElem + 1, NrElem + 2, TipoEl, TipoEl)

        RiDimIntVettore(NrElem + 1, NrElem + 2, MatElem, MatElem)

        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc, Sovracc)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc1V, Sovracc1V)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc2V, Sovracc2V)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc1H, Sovracc1H)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc2H, Sovracc2H)

        RiDimIntVettore(NrElem + 1, NrElem + 2, ElSegnato, ElSegnato)
        RidimSingleMatrice2(NrElem + 1, NrElem + 2, CarElem, CarElem)
        RidimSingleMatrice2(NrElem + 1, NrElem + 2, TrapElem, TrapElem)

        'Apertura di un elemento doppio
        'attraverso Dimensionamento di ELEM basato su NrElem
        'e finto duplicamento dei successivi elementi
        For iElemento02 = NrElem To ElemInAnalisi + 1 Step -1
            ' Copies run from the top down so each row is read before it is overwritten;
            ' afterwards row ElemInAnalisi + 1 is a duplicate of ElemInAnalisi.
            TipoEl(iElemento02) = TipoEl(iElemento02 - 1)
            For ISpezzato = 1 To 8
                ELEM(iElemento02, ISpezzato) = ELEM(iElemento02 - 1, ISpezzato)
            Next ISpezzato
            MatElem(iElemento02) = MatElem(iElemento02 - 1)
            Sovracc1H(iElemento02) = Sovracc1H(iElemento02 - 1)
            Sovracc2H(iElemento02) = Sovracc2H(iElemento02 - 1)
            Sovracc1V(iElemento02) = Sovracc1V(iElemento02 - 1)
            Sovracc2V(iElemento02) = Sovracc2V(iElemento02 - 1)
            Sovracc(iElemento02) = Sovracc(iElemento02 - 1)
            CarElem(iElemento02, 1) = CarElem(iElemento02 - 1, 1)
            CarElem(iElemento02, 2) = CarElem(iElemento02 - 1, 2)
            TrapElem(iElemento02, 1) = TrapElem(iElemento02 - 1, 1)
            TrapElem(iElemento02, 2) = TrapElem(iElemento02 - 1, 2)
        Next iElemento02

        ' The copy keeps corners 1, 5 and 7 with midsides 6 and 8; its slot 3 becomes the middle
        ' point of the 5-1 line.
        ELEM(ElemInAnalisi + 1, 1) = ELEM(ElemInAnalisi, 1)
        ELEM(ElemInAnalisi + 1, 5) = ELEM(ElemInAnalisi, 5)
        ELEM(ElemInAnalisi + 1, 6) = ELEM(ElemInAnalisi, 6)
        ELEM(ElemInAnalisi + 1, 7) = ELEM(ElemInAnalisi, 7)
        ELEM(ElemInAnalisi + 1, 8) = ELEM(ElemInAnalisi, 8)
        ' New points are NrPunti + 1 near the slot 5 corner, + 2 at the middle and + 3 near the
        ' slot 1 corner. The copy lists them 3, 2, 1 in slots 2 to 4 and the original lists them
        ' 1, 2, 3 in slots 6 to 8, so each runs from one shared corner to the other.
        ELEM(ElemInAnalisi + 1, 2) = NrPunti + 3
        ELEM(ElemInAnalisi + 1, 3) = NrPunti + 2
        ELEM(ElemInAnalisi + 1, 4) = NrPunti + 1
        ELEM(ElemInAnalisi, 6) = NrPunti + 1
        ELEM(ElemInAnalisi, 7) = NrPunti + 2
        ELEM(ElemInAnalisi, 8) = NrPunti + 3
        TipoEl(ElemInAnalisi) = 1
        TipoEl(ElemInAnalisi + 1) = 2
        MatElem(ElemInAnalisi + 1) = MatElem(ElemInAnalisi)


        ' The point arrays pass through the resize helpers before NrPunti changes, with upper
        ' bounds above the three new points.
        RidimLiberta2(NrPunti + 1, NrPunti + 5, LIBERTA, LIBERTA)
        RidimSingleVettore(NrPunti + 1, NrPunti + 5, XP, XP)
        RidimSingleVettore(NrPunti + 1, NrPunti + 5, YP, YP)
        RidimSingleVettore(NrPunti + 1, NrPunti + 4, CarPuntoH, CarPuntoH)
        RidimSingleVettore(NrPunti + 1, NrPunti + 4, CarPuntoV, CarPuntoV)
        ReDim NuovaX(NrPunti + 5)
        ReDim NuovaY(NrPunti + 5)
        NrPunti = NrPunti + 3
        For iNuovoPunto = 1 To 3
            ' Point k lies k quarters of the way from the slot 5 corner to the slot 1 corner: with
            ' (4, 0) and (0, 0), the new points are (3, 0), (2, 0) and (1, 0).
            XP(NrPunti - 3 + iNuovoPunto) = XP(ELEM(ElemInAnalisi, 5)) _
                - (XP(ELEM(ElemInAnalisi, 5)) - XP(ELEM(ElemInAnalisi, 1))) / 4 * iNuovoPunto
            YP(NrPunti - 3 + iNuovoPunto) = YP(ELEM(ElemInAnalisi, 5)) _
                - (YP(ELEM(ElemInAnalisi, 5)) - YP(ELEM(ElemInAnalisi, 1))) / 4 * iNuovoPunto
            ' New points start with 1 in both LIBERTA columns.
            LIBERTA(NrPunti - 3 + iNuovoPunto, 1) = 1
            LIBERTA(NrPunti - 3 + iNuovoPunto, 2) = 1
        Next iNuovoPunto

    End Sub

    ''' <summary>
    ''' Splits element ElemInAnalisi along the line from its slot 7 corner to its slot 3 corner. The
    ''' original keeps corners 3, 5, 7 with midsides 4 and 6, takes the three new points in slots 8,
    ''' 1, 2, and becomes TipoEl 3. The copy at ElemInAnalisi + 1 keeps slots 1, 2, 3, 7, 8, takes
    ''' the new points in slots 6, 5, 4, and becomes TipoEl 4.
    ''' </summary>
    Public Sub Triangoli2Tipo3(ByVal Elemento As Object)
        Dim iElemento02 As Integer
        Dim ISpezzato As Integer
        Dim Ipunto As Integer
        Dim iNuovoPunto As Integer

        ' These calls use the count from before the increment, reaching old NrElem + 2, which is
        ' one past the new count.
        RiDimIntVettore(NrElem + 1, NrElem + 2, TipoEl, TipoEl)
        Ridimensiona8(ELEM, ELEM, NrElem + 1, NrElem + 2)
        RiDimIntVettore(NrElem + 1, NrElem + 2, TipoEl, TipoEl)
        RiDimIntVettore(NrElem + 1, NrElem + 2, MatElem, MatElem)

        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc, Sovracc)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc1V, Sovracc1V)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc2V, Sovracc2V)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc1H, Sovracc1H)
        RidimSingleVettore(NrElem + 1, NrElem + 2, Sovracc2H, Sovracc2H)

        RiDimIntVettore(NrElem + 1, NrElem + 2, ElSegnato, ElSegnato)
        RidimSingleMatrice2(NrElem + 1, NrElem + 2, CarElem, CarElem)
        RidimSingleMatrice2(NrElem + 1, NrElem + 2, TrapElem, TrapElem)

        'Apertura di un elemento doppio
        'attraverso Dimensionamento di ELEM basato su NrElem
        'e finto duplicamento dei successivi elementi
        NrElem = NrElem + 1
        ' NrElem was raised just before, so the top-down copy starts at the new last row and
        ' leaves a duplicate of ElemInAnalisi in the row after it.
        For iElemento02 = NrElem To ElemInAnalisi + 1 Step -1
            TipoEl(iElemento02) = TipoEl(iElemento02 - 1)
            For ISpezzato = 1 To 8
                ELEM(iElemento02, ISpezzato) = ELEM(iElemento02 - 1, ISpezzato)
            Next ISpezzato
            MatElem(iElemento02) = MatElem(iElemento02 - 1)
            Sovracc1H(iElemento02) = Sovracc1H(iElemento02 - 1)
            Sovracc2H(iElemento02) = Sovracc2H(iElemento02 - 1)
            Sovracc1V(iElemento02) = Sovracc1V(iElemento02 - 1)
            Sovracc2V(iElemento02) = Sovracc2V(iElemento02 - 1)
            Sovracc(iElemento02) = Sovracc(iElemento02 - 1)
            CarElem(iElemento02, 1) = CarElem(iElemento02 - 1, 1)
            CarElem(iElemento02, 2) = CarElem(iElemento02 - 1, 2)
            TrapElem(iElemento02, 1) = TrapElem(iElemento02 - 1, 1)
            TrapElem(iElemento02, 2) = TrapElem(iElemento02 - 1, 2)
        Next iElemento02

        ELEM(ElemInAnalisi + 1, 1) = ELEM(ElemInAnalisi, 1)
        ELEM(ElemInAnalisi + 1, 2) = ELEM(ElemInAnalisi, 2)
        ELEM(ElemInAnalisi + 1, 3) = ELEM(ElemInAnalisi, 3)
        ELEM(ElemInAnalisi + 1, 7) = ELEM(ElemInAnalisi, 7)
        ELEM(ElemInAnalisi + 1, 8) = ELEM(ElemInAnalisi, 8)
        ' New points are NrPunti + 1 near the slot 7 corner, + 2 in the middle and + 3 near the
        ' slot 3 corner; each element lists them in order from one shared corner to the other.
        ELEM(ElemInAnalisi + 1, 4) = NrPunti + 3
        ELEM(ElemInAnalisi + 1, 5) = NrPunti + 2
        ELEM(ElemInAnalisi + 1, 6) = NrPunti + 1
        ELEM(ElemInAnalisi, 2) = NrPunti + 3
        ELEM(ElemInAnalisi, 1) = NrPunti + 2
        ELEM(ElemInAnalisi, 8) = NrPunti + 1
        TipoEl(ElemInAnalisi) = 3
        TipoEl(ElemInAnalisi + 1) = 4
        MatElem(ElemInAnalisi + 1) = MatElem(ElemInAnalisi)


        RidimLiberta2(NrPunti + 1, NrPunti + 4, LIBERTA, LIBERTA)
        RidimSingleVettore(NrPunti + 1, NrPunti + 4, XP, XP)
        RidimSingleVettore(NrPunti + 1, NrPunti + 4, YP, YP)
        RidimSingleVettore(NrPunti + 1, NrPunti + 4, CarPuntoH, CarPuntoH)
        RidimSingleVettore(NrPunti + 1, NrPunti + 4, CarPuntoV, CarPuntoV)
        ReDim NuovaX(NrPunti + 5)
        ReDim NuovaY(NrPunti + 5)
        NrPunti = NrPunti + 3
        For iNuovoPunto = 1 To 3
            ' Point k lies k quarters of the way from the slot 7 corner to the slot 3 corner.
            XP(NrPunti - 3 + iNuovoPunto) = XP(ELEM(ElemInAnalisi, 7)) - (XP(ELEM(ElemInAnalisi, 7)) _
                - XP(ELEM(ElemInAnalisi, 3))) / 4 * iNuovoPunto
            YP(NrPunti - 3 + iNuovoPunto) = YP(ELEM(ElemInAnalisi, 7)) - (YP(ELEM(ElemInAnalisi, 7)) _
                - YP(ELEM(ElemInAnalisi, 3))) / 4 * iNuovoPunto
            LIBERTA(NrPunti - 3 + iNuovoPunto, 1) = 1
            LIBERTA(NrPunti - 3 + iNuovoPunto, 2) = 1
        Next iNuovoPunto

    End Sub

    ''' <summary>
    ''' Finds the first element holding P1, P2 and P3 in three different slots and orders them by
    ''' slot. When they form a corner triple, it moves the middle corner onto the midpoint of the
    ''' line joining the other two and recomputes its two neighbouring midsides. Every other element
    ''' with the resulting P3 as a corner then gets the midsides next to it recomputed. On return,
    ''' P1 and P2 hold the line ends and P3 the moved corner.
    ''' </summary>
    Public Sub Triangolo(ByRef P1 As Integer, ByRef P2 As Integer, ByRef P3 As Integer)
        Dim iElemento As Integer, ElChecc As Integer, ch As Integer
        Dim cho As Integer, chc As Integer
        Dim Pto1 As Integer, Pto2 As Integer, Pto3 As Integer, PtoA As Integer
        Dim PtoB As Integer, PtoC As Integer
        Pto1 = P1
        Pto2 = P2
        Pto3 = P3
        ' ch is the slot of P1, cho a different slot holding P2, and chc a third slot holding P3;
        ' the first element in ELEM order that passes all three tests is used.
        For iElemento = 1 To NrElem
            For ch = 1 To 8
                If P1 = ELEM(iElemento, ch) Then GoTo lab799
            Next ch
            GoTo lab800
lab799:
            For cho = 1 To 8
                If ch <> cho AndAlso P2 = ELEM(iElemento, cho) Then GoTo lab801
            Next cho
            GoTo lab800
lab801:
            For chc = 1 To 8
                If ch = chc Or cho = chc Then
                ElseIf P3 = ELEM(iElemento, chc) Then
                    GoTo Lab807
                End If
            Next chc
lab800:
        Next iElemento
        ' No element holds all three points, so no corner is moved and only neighbours with the
        ' given P3 as a corner are adjusted.
        GoTo lab184

Lab807:
        ElChecc = iElemento
        ' The first slot holding any of the three points decides which branch pins down the slot
        ' numbers Pto1, Pto2 and Pto3.
        For ch = 1 To 8
            If P1 = ELEM(ElChecc, ch) Then GoTo lab1
            If P2 = ELEM(ElChecc, ch) Then GoTo lab6
            If P3 = ELEM(ElChecc, ch) Then GoTo lab11
        Next ch

        Exit Sub
lab1:   Pto1 = ch
        For ch = 1 To 8
            If ch <> Pto1 AndAlso P2 = ELEM(ElChecc, ch) Then GoTo lab2
        Next ch
        Exit Sub
lab2:   Pto2 = ch
        For ch = 1 To 8
            If ch = Pto1 Or ch = Pto2 Then
            ElseIf P3 = ELEM(ElChecc, ch) Then
                GoTo lab3
            End If
        Next ch
        GoTo lab4
lab3:   Pto3 = ch
        GoTo lab183
lab4:   Pto1 = ch
        For ch = 1 To 8
            If ch <> Pto1 AndAlso P3 = ELEM(ElChecc, ch) Then GoTo lab5
        Next ch
        Exit Sub
lab5:   Pto3 = ch
        For ch = 1 To 8
            If ch = Pto1 Or ch = Pto3 Then
            ElseIf P2 = ELEM(ElChecc, ch) Then
                GoTo lab12
            End If
        Next ch
        Exit Sub
lab12:  Pto2 = ch
        GoTo lab183
lab6:   Pto1 = ch
        For ch = 1 To 8
            If ch <> Pto1 AndAlso P1 = ELEM(ElChecc, ch) Then GoTo lab7
        Next ch
        Exit Sub
lab7:   Pto2 = ch
        For ch = 1 To 8
            If ch = Pto1 Or ch = Pto2 Then
            ElseIf P3 = ELEM(ElChecc, ch) Then
                GoTo lab8
            End If
        Next ch
        GoTo lab9
lab8:   Pto3 = ch
        GoTo lab183
lab9:   Pto1 = ch
        For ch = 1 To 8
            If ch <> Pto1 AndAlso P3 = ELEM(ElChecc, ch) Then GoTo lab10
        Next ch
        Exit Sub
lab10:  Pto2 = ch
        For ch = 1 To 8
            If ch = Pto1 Or ch = Pto2 Then
            ElseIf P1 = ELEM(ElChecc, ch) Then
                GoTo lab14
            End If
        Next ch
        Exit Sub
lab14:  Pto3 = ch
        GoTo lab183
lab11:  Pto1 = ch
        For ch = 1 To 8
            If ch <> Pto1 AndAlso P1 = ELEM(ElChecc, ch) Then GoTo lab15
        Next ch
        Exit Sub
lab15:  Pto2 = ch
        For ch = 1 To 8
            If ch = Pto1 Or ch = Pto2 Then
            ElseIf P2 = ELEM(ElChecc, ch) Then
                GoTo lab16
            End If
        Next ch
        GoTo lab17
lab16:  Pto3 = ch
        GoTo lab183
lab17:  Pto1 = ch
        For ch = 1 To 8
            If ch <> Pto1 AndAlso P2 = ELEM(ElChecc, ch) Then GoTo lab18
        Next ch
        Exit Sub
lab18:  Pto2 = ch
        For ch = 1 To 8
            If ch = Pto1 Or ch = Pto2 Then
            ElseIf P1 = ELEM(ElChecc, ch) Then
                GoTo lab22
            End If
        Next ch
        Exit Sub
lab22:  Pto3 = ch
' PtoA is the lowest slot, PtoC the highest, and PtoB the one left over.
lab183: PtoA = Pto1
        If Pto2 < PtoA Then PtoA = Pto2
        If Pto3 < PtoA Then PtoA = Pto3
        PtoC = Pto3
        If Pto2 > PtoC Then PtoC = Pto2
        If Pto1 > PtoC Then PtoC = Pto1
        PtoB = Pto1
        If PtoB <> PtoA And PtoB <> PtoC Then GoTo lab23
        PtoB = Pto2
        If PtoB <> PtoA And PtoB <> PtoC Then GoTo lab23
        PtoB = Pto3
' Corner triples are recognised by slot sum: 9 is 1, 3, 5; 15 is 3, 5, 7; 13 is 1, 5, 7; and 11 is
' 1, 3, 7. The middle corner goes to PtoB and the line ends to PtoA and PtoC. Only the sum is
' tested, so another triple with the same total, such as 2, 3, 4, is treated the same way.
lab23:  If Pto1 + Pto2 + Pto3 = 9 Then
            PtoA = 1
            PtoC = 5
            PtoB = 3
        End If
        If Pto1 + Pto2 + Pto3 = 15 Then
            PtoA = 3
            PtoC = 7
            PtoB = 5
        End If
        If Pto1 + Pto2 + Pto3 = 13 Then
            PtoA = 5
            PtoC = 1
            PtoB = 7
        End If
        If Pto1 + Pto2 + Pto3 = 11 Then
            PtoA = 3
            PtoC = 7
            PtoB = 1
        End If

        Pto1 = PtoA
        Pto2 = PtoC
        Pto3 = PtoB
        ' P1 and P2 become the points at the line ends and P3 the point at the middle corner.
        P1 = ELEM(ElChecc, Pto1)
        P2 = ELEM(ElChecc, Pto2)
        P3 = ELEM(ElChecc, Pto3)
        ' Example for corners 1, 3, 5: with corner 1 at (0, 0), corner 5 at (4, 4) and corner 3 at
        ' (0, 4), corner 3 moves to (2, 2), midside 2 to (1, 1) and midside 4 to (3, 3).
        If P1 = ELEM(ElChecc, 1) And P2 = ELEM(ElChecc, 5) And P3 = ELEM(ElChecc, 3) Then
            XP(ELEM(ElChecc, 3)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 3)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 2)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 3))) / 2
            YP(ELEM(ElChecc, 2)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 3))) / 2
            XP(ELEM(ElChecc, 4)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 4)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 5))) / 2

        ElseIf P1 = ELEM(ElChecc, 5) And P2 = ELEM(ElChecc, 1) And P3 = ELEM(ElChecc, 3) Then
            XP(ELEM(ElChecc, 3)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 3)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 2)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 3))) / 2
            YP(ELEM(ElChecc, 2)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 3))) / 2
            XP(ELEM(ElChecc, 4)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 4)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 5))) / 2

        ElseIf P1 = ELEM(ElChecc, 3) And P2 = ELEM(ElChecc, 7) And P3 = ELEM(ElChecc, 5) Then
            XP(ELEM(ElChecc, 5)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 5)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 4)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 4)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 6)) = (XP(ELEM(ElChecc, 5)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 6)) = (YP(ELEM(ElChecc, 5)) + YP(ELEM(ElChecc, 7))) / 2

        ElseIf P1 = ELEM(ElChecc, 5) And P2 = ELEM(ElChecc, 7) And P3 = ELEM(ElChecc, 3) Then
            XP(ELEM(ElChecc, 5)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 5)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 4)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 4)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 6)) = (XP(ELEM(ElChecc, 5)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 6)) = (YP(ELEM(ElChecc, 5)) + YP(ELEM(ElChecc, 7))) / 2

        ElseIf P1 = ELEM(ElChecc, 1) And P2 = ELEM(ElChecc, 5) And P3 = ELEM(ElChecc, 7) Then
            XP(ELEM(ElChecc, 7)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 7)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 6)) = (XP(ELEM(ElChecc, 5)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 6)) = (YP(ELEM(ElChecc, 5)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 8)) = (XP(ELEM(ElChecc, 7)) + XP(ELEM(ElChecc, 1))) / 2
            YP(ELEM(ElChecc, 8)) = (YP(ELEM(ElChecc, 7)) + YP(ELEM(ElChecc, 1))) / 2

        ElseIf P1 = ELEM(ElChecc, 5) And P2 = ELEM(ElChecc, 1) And P3 = ELEM(ElChecc, 7) Then
            XP(ELEM(ElChecc, 7)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 7)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 6)) = (XP(ELEM(ElChecc, 5)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 6)) = (YP(ELEM(ElChecc, 5)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 8)) = (XP(ELEM(ElChecc, 7)) + XP(ELEM(ElChecc, 1))) / 2
            YP(ELEM(ElChecc, 8)) = (YP(ELEM(ElChecc, 7)) + YP(ELEM(ElChecc, 1))) / 2

        ElseIf P1 = ELEM(ElChecc, 3) And P2 = ELEM(ElChecc, 7) And P3 = ELEM(ElChecc, 5) Then
            XP(ELEM(ElChecc, 5)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 5)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 4)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 4)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 6)) = (XP(ELEM(ElChecc, 5)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 6)) = (YP(ELEM(ElChecc, 5)) + YP(ELEM(ElChecc, 7))) / 2

        ElseIf P1 = ELEM(ElChecc, 7) And P2 = ELEM(ElChecc, 3) And P3 = ELEM(ElChecc, 5) Then
            XP(ELEM(ElChecc, 5)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 5)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 4)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 5))) / 2
            YP(ELEM(ElChecc, 4)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 5))) / 2
            XP(ELEM(ElChecc, 6)) = (XP(ELEM(ElChecc, 5)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 6)) = (YP(ELEM(ElChecc, 5)) + YP(ELEM(ElChecc, 7))) / 2

        ElseIf P1 = ELEM(ElChecc, 3) And P2 = ELEM(ElChecc, 7) And P3 = ELEM(ElChecc, 1) Then
            XP(ELEM(ElChecc, 1)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 1)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 2)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 3))) / 2
            YP(ELEM(ElChecc, 2)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 3))) / 2
            XP(ELEM(ElChecc, 8)) = (XP(ELEM(ElChecc, 7)) + XP(ELEM(ElChecc, 1))) / 2
            YP(ELEM(ElChecc, 8)) = (YP(ELEM(ElChecc, 7)) + YP(ELEM(ElChecc, 1))) / 2

        ElseIf P1 = ELEM(ElChecc, 7) And P2 = ELEM(ElChecc, 1) And P3 = ELEM(ElChecc, 3) Then
            XP(ELEM(ElChecc, 1)) = (XP(ELEM(ElChecc, 3)) + XP(ELEM(ElChecc, 7))) / 2
            YP(ELEM(ElChecc, 1)) = (YP(ELEM(ElChecc, 3)) + YP(ELEM(ElChecc, 7))) / 2
            XP(ELEM(ElChecc, 2)) = (XP(ELEM(ElChecc, 1)) + XP(ELEM(ElChecc, 3))) / 2
            YP(ELEM(ElChecc, 2)) = (YP(ELEM(ElChecc, 1)) + YP(ELEM(ElChecc, 3))) / 2
            XP(ELEM(ElChecc, 8)) = (XP(ELEM(ElChecc, 7)) + XP(ELEM(ElChecc, 1))) / 2
            YP(ELEM(ElChecc, 8)) = (YP(ELEM(ElChecc, 7)) + YP(ELEM(ElChecc, 1))) / 2
        End If
' Neighbours that share corner P3 get both midsides next to it recomputed from their current
' corners, so their sides stay straight after the move.
lab184:
        For iElemento = 1 To NrElem
            If iElemento <> ElChecc Then
                If P3 = ELEM(iElemento, 1) Then
                    XP(ELEM(iElemento, 2)) = (XP(ELEM(iElemento, 1)) + XP(ELEM(iElemento, 3))) / 2
                    YP(ELEM(iElemento, 2)) = (YP(ELEM(iElemento, 1)) + YP(ELEM(iElemento, 3))) / 2
                    XP(ELEM(iElemento, 8)) = (XP(ELEM(iElemento, 7)) + XP(ELEM(iElemento, 1))) / 2
                    YP(ELEM(iElemento, 8)) = (YP(ELEM(iElemento, 7)) + YP(ELEM(iElemento, 1))) / 2
                End If
                If P3 = ELEM(iElemento, 3) Then
                    XP(ELEM(iElemento, 2)) = (XP(ELEM(iElemento, 1)) + XP(ELEM(iElemento, 3))) / 2
                    YP(ELEM(iElemento, 2)) = (YP(ELEM(iElemento, 1)) + YP(ELEM(iElemento, 3))) / 2
                    XP(ELEM(iElemento, 4)) = (XP(ELEM(iElemento, 3)) + XP(ELEM(iElemento, 5))) / 2
                    YP(ELEM(iElemento, 4)) = (YP(ELEM(iElemento, 3)) + YP(ELEM(iElemento, 5))) / 2
                End If
                If P3 = ELEM(iElemento, 5) Then
                    XP(ELEM(iElemento, 4)) = (XP(ELEM(iElemento, 3)) + XP(ELEM(iElemento, 5))) / 2
                    YP(ELEM(iElemento, 4)) = (YP(ELEM(iElemento, 3)) + YP(ELEM(iElemento, 5))) / 2
                    XP(ELEM(iElemento, 6)) = (XP(ELEM(iElemento, 5)) + XP(ELEM(iElemento, 7))) / 2
                    YP(ELEM(iElemento, 6)) = (YP(ELEM(iElemento, 5)) + YP(ELEM(iElemento, 7))) / 2
                End If
                If P3 = ELEM(iElemento, 7) Then
                    XP(ELEM(iElemento, 6)) = (XP(ELEM(iElemento, 5)) + XP(ELEM(iElemento, 7))) / 2
                    YP(ELEM(iElemento, 6)) = (YP(ELEM(iElemento, 5)) + YP(ELEM(iElemento, 7))) / 2
                    XP(ELEM(iElemento, 8)) = (XP(ELEM(iElemento, 7)) + XP(ELEM(iElemento, 1))) / 2
                    YP(ELEM(iElemento, 8)) = (YP(ELEM(iElemento, 7)) + YP(ELEM(iElemento, 1))) / 2
                End If
            End If
        Next iElemento
        ' ReDim without Preserve clears every point's PtoSegnato mark before the grid pick
        ' counters are zeroed and FEAInput is refreshed.
        ReDim PtoSegnato(NrPunti + 1)
        Pto1Grid = 0
        Pto2Grid = 0
        Pto3Grid = 0
        Pto4Grid = 0
        FEAInput.Refresh()
        cho = 0
    End Sub

End Module
