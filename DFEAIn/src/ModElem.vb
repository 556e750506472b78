''' <summary>
''' Keeps the shared state of an eight-node element mesh in module-level arrays: element node rows,
''' point coordinates, restraint flags, and per-element type, material and load values. It also
''' prepares that mesh for the finite-element run. PreparaCalcoloFEM drives the work in four steps.
''' It drops elements with zero, duplicate or isolated nodes, then walks the mesh column by column
''' with the neighbour searches to fill CORRISPONDENZE. It numbers the points anew in NewElem and
''' has Rinumeratutto move every array into that order. SloGe1 then turns restraints into equation
''' numbers in STEERING, which Slogeo2010 hands out per element.
''' </summary>
Module ModElem
    Public TipoTriangolo As Integer
    Public TipoEl() As Integer 'Controllo tipo d'elemento

    Public OffsetPuntiPerTriangoliMin As Integer
    Public OffsetPuntiPerTriangoliMax As Integer

    Public GiaSpezzatiQsColonna

    Public TOL As Single
    ''' <summary>
    ''' Count of elements in use: rows 1 to NrElem of ELEM and of the per-element arrays hold data,
    ''' and the cleanup and removal routines here lower it.
    ''' </summary>
    Public NrElem As Integer
    ''' <summary>
    ''' PreparaCalcoloFEM saves the element and point counts here before cleanup; Rinumeratutto
    ''' sizes its scratch arrays to the larger of the old and new counts.
    ''' </summary>
    Public OldNrElem As Integer
    ''' <summary>
    ''' Count of points. XP, YP and LIBERTA are indexed by point number; after renumbering this
    ''' becomes the largest number found in NewElem.
    ''' </summary>
    Public NrPunti As Integer
    Public OldNrPunti As Integer
    Public NrPunti1 As Integer
    Public NrMaxRighe As Integer
    Public QuattroPunti(5)
    Public PuntoZero As Integer
    Public Piccolo As Single
    Public NXE As Integer
    Public NYE As Integer
    Public CalcoloPronto As String
    Public Falda As String
    Public FAGE As String
    Public FRESIS As String

    ''' <summary>
    ''' One row per element, columns 1 to 8 holding point numbers. Odd columns are corners and even
    ''' ones mid-sides. Controlla draws side 1-3 when there is no left neighbour, 3-5 when there is
    ''' none above, 5-7 for the right and 1-7 for below, so nodes 2, 4, 6 and 8 sit on the left,
    ''' upper, right and lower sides.
    ''' </summary>
    Public ELEM(,) As Integer

    Public OldPoints() As Integer
    ''' <summary>
    ''' Per point, column 1 for x and column 2 for y. A 0 marks a restrained direction, which SloGe1
    ''' gives no equation; the resize helpers fill added points with 1.
    ''' </summary>
    Public LIBERTA(,) As Integer

    Public SoilEl() As Integer
    Public Nr4Pti As Integer
    Public Pto1Grid As Integer
    Public Pto2Grid As Integer
    Public Pto3Grid As Integer
    Public Pto4Grid As Integer
    Public Pto1Tria As Integer
    Public Pto2Tria As Integer
    Public Pto3Tria As Integer
    ''' <summary>
    ''' Same layout as ELEM, but rows follow the column-by-column order and entries are the new
    ''' point numbers; Rinumeratutto copies it into ELEM.
    ''' </summary>
    Public NewElem(,) As Integer
    Public FirstCol() As Integer
    ''' <summary>
    ''' Per column, the old number of its top element, as reached by the upward climb in
    ''' OrganizzaElementiColonna.
    ''' </summary>
    Public OldFirstElem() As Integer
    Public FirstPoint() As Integer
    ''' <summary>
    ''' Per column, the new position of its top element. Positions run down each column and then
    ''' carry on into the next one.
    ''' </summary>
    Public FirstElem() As Integer
    ''' <summary>
    ''' Per column, the old number of the lowest element reached when walking down from the top.
    ''' </summary>
    Public LastElem() As Integer
    Public TabRighe() As Integer
    ''' <summary>
    ''' Per column, counts of elements without a left neighbour, taken by OrganizzaElementiColonna
    ''' from the top down and along a second downward walk.
    ''' </summary>
    Public OffsRigheSup() As Integer
    Public OffsRigheInf() As Integer
    ''' <summary>
    ''' Maps a new element position to its old element number. ANTICorrispondenze is its inverse and
    ''' is built once the column walk is done.
    ''' </summary>
    Public CORRISPONDENZE() As Integer
    Public ANTICorrispondenze() As Integer
    Public PosRiga() As Integer
    Public PosColonna() As Integer
    Public ContPunto() As Integer

    ''' <summary>
    ''' Per element, 16 equation numbers, x then y for each of the eight nodes in ELEM column order;
    ''' 0 marks a restrained direction.
    ''' </summary>
    Private STEERING(,) As Integer
    Public TipoSovracc As String
    ''' <summary>
    ''' Uniform vertical load per element, spread by CaricaPunti over the nodes of the upper side.
    ''' </summary>
    Public Sovracc() As Single

    Public MaxSovraccV As Single
    Public MaxSovraccH As Single

    Public Sovracc1V() As Single
    Public Sovracc1H() As Single
    Public Sovracc2V() As Single
    Public Sovracc2H() As Single
    ''' <summary>
    ''' Nodal vertical loads built by CaricaPunti, indexed by point number; CaricaPunti writes only
    ''' the vertical array.
    ''' </summary>
    Public CarPuntoV() As Single
    Public CarPuntoH() As Single


    ''' <summary>
    ''' Resets the model to one with no elements or points so a new input can be built. Each array
    ''' is sized so that index 1 exists, keeping later reads of element or point 1 in range.
    ''' </summary>
    Public Sub Azzera()
        EaQuake = "N"
        FAGE = "T/E"
        FRESIS = "T/E"
        Falda = "N"
        TipologiaFalda = 0
        EaQuakeBot = 1000000000000.0!
        TOL = 0.0001
        NrElem = 0
        NrPunti = 0
        NrElemCarichi = 0
        NrEquaz = 0
        NrStrati = 0
        NrZoom = 0
        NodoNr1 = 0
        NodoNr2 = 0

        ReDim ELEM(1, 9)
        ReDim TipoEl(1)
        ReDim NewElem(1, 9)
        ReDim SoilEl(1)
        ReDim LIBERTA(1, 3)

        ' Point 1 starts free in both directions, since 0 would mark it restrained.
        LIBERTA(1, 1) = 1
        LIBERTA(1, 2) = 1

        ReDim XP(1)
        ReDim YP(1)

        ReDim XP(1) ' aggiunta Apr 2007
        ReDim YP(1)

        ReDim Sovracc(1)
        ReDim CarPuntoV(1)
        ReDim CarPuntoH(1)
        ReDim TrapElem(1, 2)
        ReDim Gamat(1)
        ReDim Gama1(1)
        ReDim SubmergedSoil(1)
        ReDim Phi(1)
        ReDim Psi(1)
        ReDim Coe(1)
        ReDim Mu(1)
        ReDim EY(1)
        ReDim ColElem(1)
        ReDim MatElem(1)
        ReDim MostraSTR(1)
        ReDim MatRilevato(1)
        ReDim Criterion(1)
        ReDim ComprHB(1)
        ReDim GSIHB(1)
        ReDim miHB(1)
        ReDim DHB(1)

        ' FOS is sized one past IFos, the same count-plus-one pattern the mesh arrays use.
        IFos = 1
        ReDim FOS(IFos + 1)
        ITS = 500
        MEMORABILIA = ""
        Archivio = ""
        Saturazione = "N"
        ResultsDisponibili = "N"
        TipoCalc = "INPT"
        ' PreparaCalcoloFEM sets this to "SI" once the mesh has been organised.
        CalcoloPronto = "NO"

    End Sub

    ''' <summary>
    ''' Turns element surface loads into vertical nodal loads on the upper side of each element,
    ''' nodes 3, 4 and 5. Each share is added into CarPuntoV, so a node shared by two loaded
    ''' elements receives both shares. The side length used is the horizontal distance between nodes
    ''' 3 and 5, whatever the slope of that side.
    ''' </summary>
    Public Sub CaricaPunti()

        Dim ElemAux As Integer
        Dim SoveVert, Luce, SuppA, A, B As Single
        Dim Minimo As Single
        Dim LatoApp As String
        Dim Differenza As Single, AggCar As Single
        Dim X1 As Single, X2 As Single

        ' Both arrays are recreated, so each call starts from zero rather than adding onto the
        ' last result.
        ReDim CarPuntoV(NrPunti + 1)
        ReDim CarPuntoH(NrPunti + 1)

        'Sovraccarichi verticali costanti
        For ElemAux = 1 To NrElem

            ' Elements with no uniform load are skipped.
            If Sovracc(ElemAux) = 0 Then
                GoTo FineUnitaElementare1
            End If

            ' The load is split 1/6, 2/3, 1/6 over corner, mid-side and corner, which sums to the
            ' whole. Example: width 2 and load 3 give 6, so nodes 3, 4 and 5 get 1, 4 and 1.
            A = Math.Abs(XP(ELEM(ElemAux, 5)) - XP(ELEM(ElemAux, 3)))
            SoveVert = A * Sovracc(ElemAux)
            SuppA = SoveVert / 6
            AggCar = SoveVert * 2 / 3

            CarPuntoV(ELEM(ElemAux, 3)) = CarPuntoV(ELEM(ElemAux, 3)) + SuppA
            CarPuntoV(ELEM(ElemAux, 4)) = CarPuntoV(ELEM(ElemAux, 4)) + AggCar
            CarPuntoV(ELEM(ElemAux, 5)) = CarPuntoV(ELEM(ElemAux, 5)) + SuppA
FineUnitaElementare1:
        Next ElemAux

        'Sovraccarichi verticali variabili
        LatoApp = ""

        ' TrapElem holds the two end values of a linearly varying load. Column 1 belongs to the
        ' node 3 end and column 2 to the node 5 end, as the side test below shows.
        For ElemAux = 1 To NrElem

            ' An element is skipped when both end values are zero.
            If TrapElem(ElemAux, 1) = 0 And TrapElem(ElemAux, 2) = 0 Then
                GoTo FineUnitaElementare2
            End If

            ' The load is split into a uniform part at the smaller end's magnitude and a triangle
            ' rising to the larger end. Signs are put back below.
            X1 = Math.Abs(TrapElem(ElemAux, 1))
            X2 = Math.Abs(TrapElem(ElemAux, 2))

            Luce = Math.Max(X1, X2)

            ' With equal magnitudes both tests pass and the side ends as DX. The triangle is then
            ' zero, so the choice has no effect.
            If Luce = X1 Then LatoApp = "SX"
            If Luce = X2 Then LatoApp = "DX"

            Minimo = Math.Min(X1, X2)

            Differenza = Luce - Minimo

            ' With both ends negative, both parts take a negative sign. With ends of opposite
            ' sign, the variable part becomes the sum of both magnitudes with the sign of the
            ' larger end, and the uniform part takes the sign of the smaller end.
            If TrapElem(ElemAux, 1) < 0 And TrapElem(ElemAux, 2) < 0 Then
                Differenza = -Differenza
                Minimo = -Minimo
            End If
            ' Example with ends -1 and 3: the uniform part is -1 and the triangle is 4, peaking at
            ' the node 5 end. Over width A the total is -A + 2A = A, the average of the two ends
            ' times the width.
            If TrapElem(ElemAux, 1) * TrapElem(ElemAux, 2) < 0 Then
                Minimo = -Minimo
                Differenza = X1 + X2
                If (LatoApp = "SX" And TrapElem(ElemAux, 1) < 0) Or (LatoApp = "DX" And TrapElem(ElemAux, 2) < 0) Then
                    Minimo = -Minimo
                    Differenza = -Differenza
                End If
            End If

            ' Example with ends 1 and 4 over width 2: the uniform part 1 gives 1/3, 4/3 and 1/3.
            ' The triangle of height 3 then adds 2 at node 4 and 1 at node 5, for a total of 5,
            ' the area of the trapezoid.
            A = Math.Abs(XP(ELEM(ElemAux, 5)) - XP(ELEM(ElemAux, 3)))
            Luce = A * Minimo
            SuppA = Luce / 6
            AggCar = Luce * 2 / 3
            CarPuntoV(ELEM(ElemAux, 3)) = CarPuntoV(ELEM(ElemAux, 3)) + SuppA
            CarPuntoV(ELEM(ElemAux, 4)) = CarPuntoV(ELEM(ElemAux, 4)) + AggCar
            CarPuntoV(ELEM(ElemAux, 5)) = CarPuntoV(ELEM(ElemAux, 5)) + SuppA

            'Ora calcoli la parte variabile
            Luce = A * Differenza
            ' The triangle, of total A*Differenza/2, goes 1/6 to the corner at its high end and
            ' 1/3 to the mid-side node; the corner at its low end gets nothing.
            SuppA = Luce / 6
            B = SuppA * 2

            If LatoApp = "SX" Then
                CarPuntoV(ELEM(ElemAux, 3)) = CarPuntoV(ELEM(ElemAux, 3)) + SuppA
            End If
            CarPuntoV(ELEM(ElemAux, 4)) = CarPuntoV(ELEM(ElemAux, 4)) + B
            If LatoApp = "DX" Then
                CarPuntoV(ELEM(ElemAux, 5)) = CarPuntoV(ELEM(ElemAux, 5)) + SuppA
            End If
FineUnitaElementare2:
        Next ElemAux

    End Sub
    ''' <summary>
    ''' Starts at the middle element and moves down and left until neither step is possible. It then
    ''' climbs up, dropping back into the down-and-left walk whenever a left neighbour appears. Type
    ''' 2 elements skip the left step. With one element the start is element 1.
    ''' </summary>
    Public Sub CercaPrimoEl(ByRef PrimoElemento)

        Dim ElemInf As Integer
        Dim El0 As Integer
        Dim ElemSup As Integer
        Dim ElemSx As Integer

        ' Example: 7 elements start the search at element 4, and 8 elements also at 4.
        El0 = Int((NrElem + 1) / 2)

StartElInf:
        CercaElProxInf(El0, ElemInf)
        If ElemInf <> 0 Then
            El0 = ElemInf
            GoTo StartElInf
        End If

        ' Only the left probe is skipped here; the climb below still runs.
        If TipoEl(El0) = 2 Then GoTo SkipElSx
        CercaElProxSx(El0, ElemSx)
        If ElemSx <> 0 Then
            El0 = ElemSx
            GoTo StartElInf
        End If
SkipElSx:

StartElSup:
        CercaElProxSup(El0, ElemSup)
        If ElemSup <> 0 Then
            El0 = ElemSup
            ' For type 2 and 3 elements no new left probe is made, so ElemSx keeps the value from
            ' its last probe.
            If TipoEl(El0) <> 3 And TipoEl(El0) <> 2 Then
                CercaElProxSx(El0, ElemSx)
            End If
            If ElemSx <> 0 Then
                El0 = ElemSx
                GoTo StartElInf
            End If
            GoTo StartElSup
        End If

        ' The result is an old element number; PreparaCalcoloFEM uses it as the start of the first
        ' column.
        PrimoElemento = El0

    End Sub
    ''' <summary>
    ''' Finds the right neighbour as the first element, in index order, whose node 2 equals a probe
    ''' point of El0. The probe is node 6 for types 0, 2 and 3, node 8 for type 1 and node 4 for
    ''' type 4. DxEl0 is 0 when nothing matches. It is also 0 when the type is outside 0 to 4,
    ''' because the probe then stays 0.
    ''' </summary>
    Public Sub CercaElProxDx(ByVal El0, ByRef DxEl0)

        Dim Pto0 As Integer
        Dim ElemProx As Integer

        DxEl0 = 0

        If TipoEl(El0) = 0 Then
            Pto0 = ELEM(El0, 6)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 2) Then
                    DxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 1 Then
            Pto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 2) Then
                    DxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 2 Then
            Pto0 = ELEM(El0, 6)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 2) Then
                    DxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 3 Then
            Pto0 = ELEM(El0, 6)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 2) Then
                    DxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 4 Then
            Pto0 = ELEM(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 2) Then
                    DxEl0 = ElemProx
                    Exit For
                End If
            Next ElemProx
        End If
fine:
        ' A probe of 0 could match any row with an unset node, so it never counts as a neighbour.
        If Pto0 = 0 Then DxEl0 = 0

    End Sub
    ''' <summary>
    ''' Lower neighbour: the probe is always node 8 of El0. It is matched against node 4 of the
    ''' other element for types 0, 2 and 4, node 2 for type 1 and node 6 for type 3. The first match
    ''' in index order wins, and 0 means none.
    ''' </summary>
    Public Sub CercaElProxInf(ByVal El0, ByRef InfEl0)
        Dim Pto0 As Integer
        Dim ElemProx As Integer

        InfEl0 = 0

        If TipoEl(El0) = 0 Then
            Pto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 4) Then
                    InfEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 1 Then
            Pto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 2) Then
                    InfEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 2 Then
            Pto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 4) Then
                    InfEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 3 Then
            Pto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 6) Then
                    InfEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 4 Then
            Pto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 4) Then
                    InfEl0 = ElemProx
                    Exit For
                End If
            Next ElemProx
        End If
FINE:
        If Pto0 = 0 Then InfEl0 = 0

    End Sub
    ''' <summary>
    ''' Upper neighbour: the probe is node 4 of El0, or node 6 for type 4. It is matched against
    ''' node 8 of the other element, or node 6 when El0 is type 2. A missing match and a zero probe
    ''' both give 0, as in the other searches.
    ''' </summary>
    Public Sub CercaElProxSup(ByVal El0, ByRef SupEl0)
        Dim Pto0 As Integer
        Dim ElemProx As Integer

        SupEl0 = 0

        If TipoEl(El0) = 0 Then
            Pto0 = ELEM(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 1 Then
            Pto0 = ELEM(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 2 Then
            Pto0 = ELEM(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 6) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 3 Then
            Pto0 = ELEM(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 4 Then
            Pto0 = ELEM(El0, 6)
            For ElemProx = 1 To NrElem
                If Pto0 = ELEM(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    Exit For
                End If
            Next ElemProx
        End If

fine:
        If Pto0 = 0 Then SupEl0 = 0

    End Sub

    ''' <summary>
    ''' Left neighbour: node 2 of El0 is matched against the other element's node 6 for types 0, 1
    ''' and 4, and against node 8 for type 2. A type 3 element probes with its node 8 against node
    ''' 6. In every search the matched column depends only on El0's type, never on the candidate's.
    ''' </summary>
    Public Sub CercaElProxSx(ByVal El0, ByRef SxEl0)
        Dim ElPto0 As Integer
        Dim ElemProx As Integer

        SxEl0 = 0

        If TipoEl(El0) = 0 Then
            ElPto0 = ELEM(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = ELEM(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 1 Then
            ElPto0 = ELEM(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = ELEM(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 2 Then
            ElPto0 = ELEM(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = ELEM(ElemProx, 8) Then
                    SxEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 3 Then
            ElPto0 = ELEM(El0, 8)
            For ElemProx = 1 To NrElem
                If ElPto0 = ELEM(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    GoTo FINE
                End If
            Next ElemProx
        End If

        If TipoEl(El0) = 4 Then
            ElPto0 = ELEM(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = ELEM(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    Exit For
                End If
            Next ElemProx
        End If

FINE:
        If ElPto0 = 0 Then SxEl0 = 0

    End Sub
    ''' <summary>
    ''' Same search as CercaElProxSup, but over NewElem. El0 is a NewElem position, so its type is
    ''' read through CORRISPONDENZE, as TipoEl still follows the old numbering.
    ''' </summary>
    Public Sub CercaNEWElProxSup(ByVal El0, ByRef SupEl0)
        Dim Pto0 As Integer
        Dim ElemProx As Integer

        ' The result is a NewElem position, not an old element number; OrganizzaPuntiPrimaColonna
        ' maps it back through CORRISPONDENZE.
        SupEl0 = 0

        If TipoEl(CORRISPONDENZE(El0)) = 0 Then
            Pto0 = NewElem(El0, 4)
            ' Rows not yet numbered hold 0, which could only match a zero probe, and the check at
            ' the end discards that case.
            For ElemProx = 1 To NrElem
                If Pto0 = NewElem(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(CORRISPONDENZE(El0)) = 1 Then
            Pto0 = NewElem(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = NewElem(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(CORRISPONDENZE(El0)) = 2 Then
            Pto0 = NewElem(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = NewElem(ElemProx, 6) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(CORRISPONDENZE(El0)) = 3 Then
            Pto0 = NewElem(El0, 4)
            For ElemProx = 1 To NrElem
                If Pto0 = NewElem(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(CORRISPONDENZE(El0)) = 4 Then
            Pto0 = NewElem(El0, 6)
            For ElemProx = 1 To NrElem
                If Pto0 = NewElem(ElemProx, 8) Then
                    SupEl0 = ElemProx
                    Exit For
                End If
            Next ElemProx
        End If
fine:
        If Pto0 = 0 Then SupEl0 = 0

    End Sub

    ''' <summary>
    ''' Left-neighbour search over NewElem with the same point pairs as CercaElProxSx. The type is
    ''' read from TipoEl at El0 itself, not through CORRISPONDENZE, and the result is a NewElem
    ''' position.
    ''' </summary>
    Public Sub CercaNEWElProxSx(ByVal El0, ByRef SxEl0)
        Dim ElPto0 As Integer
        Dim ElemProx As Integer

        SxEl0 = 0

        If TipoEl(El0) = 0 Then
            ElPto0 = NewElem(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = NewElem(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 1 Then
            ElPto0 = NewElem(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = NewElem(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 2 Then
            ElPto0 = NewElem(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = NewElem(ElemProx, 8) Then
                    SxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 3 Then
            ElPto0 = NewElem(El0, 8)
            For ElemProx = 1 To NrElem
                If ElPto0 = NewElem(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    GoTo fine
                End If
            Next ElemProx
        End If
        If TipoEl(El0) = 4 Then
            ElPto0 = NewElem(El0, 2)
            For ElemProx = 1 To NrElem
                If ElPto0 = NewElem(ElemProx, 6) Then
                    SxEl0 = ElemProx
                    Exit For
                End If
            Next ElemProx
        End If

fine:
        If ElPto0 = 0 Then SxEl0 = 0

    End Sub

    ''' <summary>
    ''' Draws on gr, in dark red with a 5-pixel pen, every element side that has no neighbour across
    ''' it, then rings each point no element uses. Coordinates go through CoordDaSlopeADis into
    ''' drawing space.
    ''' </summary>
    Public Sub Controlla(ByVal gr As Drawing.Graphics)

        Dim ElemSx As Integer, ElemSup As Integer, ElemInf As Integer, ElemDx As Integer
        Dim P3 As System.Drawing.Point
        Dim P4 As System.Drawing.Point
        Dim ColorePallino As Color
        Dim ElemProx As Integer, Ptoi As Integer, Vertice As Integer
        ColorePallino = Color.DarkRed
        ' The four passes pair each search with the side it crosses: upper with 3-5, lower with
        ' 1-7, left with 1-3 and right with 5-7.
        For ElemProx = 1 To NrElem
            CercaElProxSup(ElemProx, ElemSup)
            If ElemSup = 0 Then
                CoordDaSlopeADis(XP(ELEM(ElemProx, 3)), YP(ELEM(ElemProx, 3)), P3.X, P3.Y)
                CoordDaSlopeADis(XP(ELEM(ElemProx, 5)), YP(ELEM(ElemProx, 5)), P4.X, P4.Y)
                Using p As New Drawing.Pen(ColorePallino, 5)
                    gr.DrawLine(p, P3.X, P3.Y, P4.X, P4.Y)
                End Using
            End If
        Next ElemProx
        For ElemProx = 1 To NrElem
            CercaElProxInf(ElemProx, ElemInf)
            If ElemInf = 0 Then
                CoordDaSlopeADis(XP(ELEM(ElemProx, 1)), YP(ELEM(ElemProx, 1)), P3.X, P3.Y)
                CoordDaSlopeADis(XP(ELEM(ElemProx, 7)), YP(ELEM(ElemProx, 7)), P4.X, P4.Y)
                Using p As New Drawing.Pen(ColorePallino, 5)
                    gr.DrawLine(p, P3.X, P3.Y, P4.X, P4.Y)
                End Using
            End If
        Next ElemProx
        For ElemProx = 1 To NrElem
            CercaElProxSx(ElemProx, ElemSx)
            If ElemSx = 0 Then
                CoordDaSlopeADis(XP(ELEM(ElemProx, 1)), YP(ELEM(ElemProx, 1)), P3.X, P3.Y)
                CoordDaSlopeADis(XP(ELEM(ElemProx, 3)), YP(ELEM(ElemProx, 3)), P4.X, P4.Y)
                Using p As New Drawing.Pen(ColorePallino, 5)
                    gr.DrawLine(p, P3.X, P3.Y, P4.X, P4.Y)
                End Using
            End If
        Next ElemProx
        For ElemProx = 1 To NrElem
            CercaElProxDx(ElemProx, ElemDx)
            If ElemDx = 0 Then
                CoordDaSlopeADis(XP(ELEM(ElemProx, 5)), YP(ELEM(ElemProx, 5)), P3.X, P3.Y)
                CoordDaSlopeADis(XP(ELEM(ElemProx, 7)), YP(ELEM(ElemProx, 7)), P4.X, P4.Y)
                Using p As New Drawing.Pen(ColorePallino, 5)
                    gr.DrawLine(p, P3.X, P3.Y, P4.X, P4.Y)
                End Using
            End If
        Next ElemProx
        ' Each point is looked for in all eight slots of every element, so the cost grows with
        ' points times elements. Only points found nowhere are ringed.
        For Ptoi = 1 To NrPunti
            For ElemProx = 1 To NrElem
                For Vertice = 1 To 8
                    If ELEM(ElemProx, Vertice) = Ptoi Then GoTo Prossimo
                Next Vertice
            Next ElemProx
            CoordDaSlopeADis(XP(Ptoi), YP(Ptoi), P3.X, P3.Y)
            Using p As New Drawing.Pen(ColorePallino, 5)
                ' The 10-pixel circle is offset by 5 so that it is centred on the point.
                gr.DrawEllipse(p, (P3.X - 5), (P3.Y - 5), 10, 10)
            End Using
Prossimo:
        Next Ptoi

    End Sub
    ''' <summary>
    ''' Writes the new point numbers of one element into NewElem row QsEl from formulas on its row
    ''' in the column (Elemento), the column size and the count of split elements. Types 2 and 4
    ''' copy most numbers from the row above, so that row has to be filled first.
    ''' </summary>
    Public Sub DefinisciNuoviPuntiCol(ByVal QsEl, ByVal Elemento, ByVal Colonna, ByVal PrimoPtoCol, ByVal NISopra)
        Dim ElNR As Integer
        Dim ElemAux As Integer
        Dim NrSpezzatiQsColonna As Integer

        ' ElNR and the doubled split count come from NRElementiColonna and NrSpezzatiLocali, which
        ' OrganizzaElementiColonna fills for the column.
        ElNR = NRElementiColonna(Colonna)
        NrSpezzatiQsColonna = 2 * NrSpezzatiLocali(Colonna)
        ElemAux = QsEl

        If TipoEl(QsEl) = 0 Then
            ' Here / is floating division, and results are rounded when stored into the Integer
            ' array, so an odd NISopra gives halves that round. Example for type 0 with Elemento
            ' 1, NISopra 0, ElNR 3 and no splits: nodes 3, 2 and 1 become 1, 2 and 3. Node 4
            ' becomes 8, node 8 becomes 9 and node 5 becomes 12.
            NewElem(ElemAux, 1) = 2 * (Elemento - NISopra / 2 - 1) + 3
            NewElem(ElemAux, 2) = NewElem(ElemAux, 1) - 1
            NewElem(ElemAux, 3) = NewElem(ElemAux, 1) - 2
            NewElem(ElemAux, 4) = 2 * (ElNR - NrSpezzatiQsColonna / 2) + 1 + Elemento - NISopra / 2
            NewElem(ElemAux, 5) = 3 * (ElNR - NrSpezzatiQsColonna / 2) + 3 + 2 * (Elemento - 1 - NISopra / 2) + NISopra / 2 * 3
            If TipoEl(ElemAux - 1) <> 4 Then
                NewElem(ElemAux, 6) = NewElem(ElemAux, 5) + 1
            End If
            If TipoEl(ElemAux - 1) = 4 Then
                NewElem(ElemAux, 6) = NewElem(ElemAux, 5) + 4
            End If
            NewElem(ElemAux, 7) = NewElem(ElemAux, 6) + 1
            NewElem(ElemAux, 8) = NewElem(ElemAux, 4) + 1
        End If
        If TipoEl(QsEl) = 1 Then
            NewElem(ElemAux, 1) = 2 * (Elemento - NISopra / 2 - 1) + 3
            NewElem(ElemAux, 2) = NewElem(ElemAux, 1) - 1
            NewElem(ElemAux, 3) = NewElem(ElemAux, 1) - 2
            NewElem(ElemAux, 4) = 2 * (ElNR - NrSpezzatiQsColonna / 2) + 1 + Elemento + NISopra / 2
            NewElem(ElemAux, 5) = 3 * (ElNR - NrSpezzatiQsColonna / 2) + 3 + 2 * (Elemento - 1 - NISopra / 2) + NISopra / 2 * 3
            NewElem(ElemAux, 6) = NewElem(ElemAux, 5) + 1
            NewElem(ElemAux, 7) = NewElem(ElemAux, 6) + 1
            NewElem(ElemAux, 8) = NewElem(ElemAux, 7) + 1
        End If
        ' Type 2 takes the row above's nodes 8, 7 and 6 as its 2, 3 and 4, so both rows carry the
        ' same numbers on that side.
        If TipoEl(QsEl) = 2 Then
            NewElem(ElemAux, 1) = NewElem(ElemAux - 1, 1)
            NewElem(ElemAux, 2) = NewElem(ElemAux - 1, 8)
            NewElem(ElemAux, 3) = NewElem(ElemAux - 1, 7)
            NewElem(ElemAux, 4) = NewElem(ElemAux - 1, 6)
            NewElem(ElemAux, 5) = NewElem(ElemAux - 1, 5)
            NewElem(ElemAux, 6) = NewElem(ElemAux, 5) + 4
            NewElem(ElemAux, 7) = NewElem(ElemAux, 6) + 1
            NewElem(ElemAux, 8) = NewElem(ElemAux - 1, 4) + 1
        End If
        If TipoEl(QsEl) = 3 Then
            ' Type 3 numbers its eight nodes in one run starting at node 3, with 1 and 2 following
            ' after 8.
            NewElem(ElemAux, 3) = 2 * (Elemento - NISopra / 2 - 1) + 1
            NewElem(ElemAux, 4) = 2 * (ElNR - NrSpezzatiQsColonna / 2) + 1 + Elemento - NISopra / 2
            NewElem(ElemAux, 5) = 3 * (ElNR - NrSpezzatiQsColonna / 2) + 3 + 2 * (Elemento - 1 - NISopra / 2) + NISopra / 2 * 3
            NewElem(ElemAux, 6) = NewElem(ElemAux, 5) + 1
            NewElem(ElemAux, 7) = NewElem(ElemAux, 6) + 1
            NewElem(ElemAux, 8) = NewElem(ElemAux, 7) + 1
            NewElem(ElemAux, 1) = NewElem(ElemAux, 8) + 1
            NewElem(ElemAux, 2) = NewElem(ElemAux, 1) + 1
        End If
        If TipoEl(QsEl) = 4 Then
            NewElem(ElemAux, 1) = NewElem(ElemAux - 1, 3) + 2
            NewElem(ElemAux, 2) = NewElem(ElemAux - 1, 3) + 1
            NewElem(ElemAux, 3) = NewElem(ElemAux - 1, 3)
            NewElem(ElemAux, 4) = NewElem(ElemAux - 1, 2)
            NewElem(ElemAux, 5) = NewElem(ElemAux - 1, 1)
            NewElem(ElemAux, 6) = NewElem(ElemAux - 1, 8)
            NewElem(ElemAux, 7) = NewElem(ElemAux - 1, 7)
            NewElem(ElemAux, 8) = NewElem(ElemAux - 1, 4) + 1
        End If

    End Sub

    Public Sub EliminaElemConcavi()

        Dim a As Integer

        For a = 1 To NrElem

        Next a

    End Sub
    ''' <summary>
    ''' Builds column Colonna. It climbs from ElementoPartenza to the top element and gives the
    ''' column its block of new positions after the previous column. It then walks down, filling
    ''' CORRISPONDENZE, the element count and the count of type 1 and 3 elements. It also sets the
    ''' global column counters and two counts of elements with no left neighbour.
    ''' </summary>
    Public Sub OrganizzaElementiColonna(ByVal Colonna, ByVal ElementoPartenza)
        Dim ElemSup As Integer
        Dim ElemSx As Integer
        Dim ElemInf As Integer
        Dim OffsRigaSup As Integer
        Dim OffsRigaInf As Integer
        Dim ElPrimaRiga As Integer
        Dim Elemento As Integer
        Dim Elemento1 As Integer
        Dim Cont As Integer
        Dim Cont1, Cont2 As Object
        Dim NrTotRighe As Integer
        Dim NrSpezzatiColonna As Integer

        Cont = 1
        NrColonne = Colonna
        NrRighe = 0
        NrSpezzatiColonna = 0
        OffsRigaSup = 0
        OffsRigaInf = 0
        Elemento = ElementoPartenza

' Climbing first makes the result independent of where in the column the start element lies.
StartOrganizzaVaiSOPRA:
        CercaElProxSup(Elemento, ElemSup)
        If ElemSup = 0 Then GoTo VaiAESAMINARE
        Elemento = ElemSup
        GoTo StartOrganizzaVaiSOPRA

VaiAESAMINARE:
        OldFirstElem(Colonna) = Elemento
        ' Positions carry on from the previous column: with columns of 4 and 5 elements, column 3
        ' starts at 10. Column 1 is forced to 1 below.
        FirstElem(Colonna) = FirstElem(Colonna - 1) + NRElementiColonna(Colonna - 1)

        ElPrimaRiga = Elemento
        NrTotRighe = 1
        ' NrTotRighe becomes 1 plus the sizes of columns 0 to Colonna-1, the same position as
        ' FirstElem. Entry 0 reads 0 because RiDimIntVettore never copies index 0.
        For Cont1 = 1 To Colonna
            NrTotRighe = NrTotRighe + NRElementiColonna(Cont1 - 1)
        Next Cont1

        If Colonna = 1 Then FirstElem(Colonna) = 1
        Elemento1 = NrTotRighe
        CORRISPONDENZE(Elemento1) = ElPrimaRiga

        NrRighe = 1
StartOrganizzaVaiSotto:
        CercaElProxInf(Elemento, ElemInf)
        If ElemInf = 0 Then GoTo FineColonna
        Elemento1 = Elemento1 + 1
        CORRISPONDENZE(Elemento1) = ElemInf
        Elemento = ElemInf
        NrRighe = NrRighe + 1
        ' The top element is not tested here, so a type 1 or 3 element at the top is not counted.
        If TipoEl(ElemInf) = 1 Or TipoEl(ElemInf) = 3 Then NrSpezzatiColonna = NrSpezzatiColonna + 1

        ' In a one-element column this walk does not set LastElem, which keeps its earlier value.
        LastElem(Colonna) = ElemInf
        GoTo StartOrganizzaVaiSotto

FineColonna:
        NRElementiColonna(Colonna) = NrRighe
        NrSpezzatiLocali(Colonna) = NrSpezzatiColonna

        Elemento = ElPrimaRiga
' Counts elements from the top down that have no left neighbour, stopping at the first one that
' has one. A column with no left neighbours at all counts every element.
ContaOffsSup:
        CercaElProxSx(Elemento, ElemSx)
        CercaElProxInf(Elemento, ElemInf)
        If ElemSx = 0 And ElemSx = 0 Then
            OffsRigaSup = OffsRigaSup + 1
            If ElemInf = 0 Then GoTo NrVoltRighe
            Elemento = ElemInf
            GoTo ContaOffsSup
        End If
NrVoltRighe:
        OffsRigheSup(Colonna) = OffsRigaSup

        NrTotRighe = 0
        For Cont2 = 1 To Colonna
            NrTotRighe = NrTotRighe + NRElementiColonna(Cont2)
        Next Cont2

        ' The second walk starts from the number NrTotRighe plus the upper count, where NrTotRighe
        ' is the summed sizes of columns 1 to Colonna. It follows lower neighbours to the bottom,
        ' counting elements with no left neighbour.
        Elemento = NrTotRighe + OffsRigheSup(Colonna)
ContaOffsInf:
        If Elemento = 0 Then GoTo Ultimo

        CercaElProxSx(Elemento, ElemSx)
        CercaElProxInf(Elemento, ElemInf)
        Elemento = ElemInf
        If ElemSx = 0 Then
            OffsRigaInf = OffsRigaInf + 1
        End If
        GoTo ContaOffsInf

Ultimo:
        OffsRigheInf(Colonna) = OffsRigaInf
        ' NrCol ends as the last column organised; PreparaCalcoloFEM runs the point numbering up
        ' to it.
        NrCol = Colonna

    End Sub
    ''' <summary>
    ''' Numbers the points of the first column in three passes over its rows: the left side (nodes
    ''' 3, 2 and 1), then the middle (nodes 4 and 8), then the right side. Each pass carries the
    ''' counter NewPtoCont forward, so numbers run top to bottom. A shared corner gets one number:
    ''' an element's node 1 equals the next row's node 3.
    ''' </summary>
    Public Sub OrganizzaPuntiPrimaColonna()
        Dim Crt As Integer
        Dim Col As Integer
        Dim NuovElemSup As Integer
        Dim Spezzati As Integer
        Dim TipoElemSup As Integer
        Dim NewPtoCont As Integer

        Col = 1
        ReDim NewElem(NrElem + 1, 9)
        Crt = 0
        Spezzati = 0
        NewPtoCont = 1
NewRig:
        Crt = Crt + 1
        If Crt > NRElementiColonna(Col) Then GoTo ElemRettang1

        ' Types 0, 1 and 4 take three left-side numbers and advance the counter by two. Example
        ' with three type 0 rows: the left sides are 1-2-3, 3-4-5 and 5-6-7.
        If TipoEl(CORRISPONDENZE(Crt)) < 1.5 Or TipoEl(CORRISPONDENZE(Crt)) = 4 Then
            NewElem(Crt, 3) = NewPtoCont
            NewElem(Crt, 2) = NewPtoCont + 1
            NewElem(Crt, 1) = NewPtoCont + 2
            If TipoEl(CORRISPONDENZE(Crt)) > 0.5 Then Spezzati = Spezzati + 1
            NewPtoCont = NewPtoCont + 2
        End If
        If TipoEl(CORRISPONDENZE(Crt)) = 2 Then
            NewElem(Crt, 1) = NewElem(Crt - 1, 1)
        End If
        ' A type 3 row takes only node 3, which is 1 at the column top.
        If TipoEl(CORRISPONDENZE(Crt)) = 3 Then
            If Crt = FirstElem(Col) Then NewElem(Crt, 3) = 1
            If Crt <> FirstElem(Col) Then NewElem(Crt, 3) = NewPtoCont
        End If

        GoTo NewRig

ElemRettang1:
        Crt = 0
NewRret1:
        Crt = Crt + 1
        If Crt > NRElementiColonna(Col) Then GoTo ElemRettangSx

        ' In the three-row example the counter stands at 7, so nodes 4 are 8, 9 and 10 and nodes 8
        ' are 9, 10 and 11. Each node 8 equals the next row's node 4.
        If TipoEl(CORRISPONDENZE(Crt)) < 1.5 Or TipoEl(CORRISPONDENZE(Crt)) = 3 Then
            NewElem(Crt, 4) = NewPtoCont + 1
            NewPtoCont = NewPtoCont + 1

            ' The first row's node 4 is placed one past node 1 of the column's last element, just
            ' after the whole left side.
            If Crt = 1 Then
                NewElem(Crt, 4) = NewElem(ANTICorrispondenze(LastElem(1)), 1) + 1
            End If

        End If
        If TipoEl(CORRISPONDENZE(Crt)) = 0 Then NewElem(Crt, 8) = NewElem(Crt, 4) + 1
        If TipoEl(CORRISPONDENZE(Crt)) = 2 Then NewElem(Crt, 8) = NewElem(Crt - 1, 4) + 1
        If TipoEl(CORRISPONDENZE(Crt)) = 4 Then NewElem(Crt, 8) = NewElem(Crt - 1, 4) + 1

        GoTo NewRret1

ElemRettangSx:
        Crt = 0
        Spezzati = 0
        ' The counter stood on the last node 4, whose node 8 is one higher, so adding two gives
        ' the first free number. In the example the right sides become 12-13-14, 14-15-16 and
        ' 16-17-18, and the column uses 18 points.
        NewPtoCont = NewPtoCont + 2
NewElem1:
        Crt = Crt + 1
        ' The upper neighbour is looked up before the end test, so the row one past the column is
        ' probed too; that row exists because NewElem has NrElem+1 rows.
        CercaNEWElProxSup(Crt, NuovElemSup)
        TipoElemSup = TipoEl(CORRISPONDENZE(NuovElemSup))

        If Crt > NRElementiColonna(Col) Then GoTo Elemconpendenza1

        If TipoEl(CORRISPONDENZE(Crt)) = 0 Then
            NewElem(Crt, 5) = NewPtoCont
            NewElem(Crt, 6) = NewElem(Crt, 5) + 1
            NewElem(Crt, 7) = NewElem(Crt, 5) + 2
            If TipoEl(CORRISPONDENZE(Crt)) > 0.5 Then Spezzati = Spezzati + 1
            ' Below a type 4 element, node 5 takes the number three under the counter instead of a
            ' new one.
            If TipoElemSup = 4 Then
                NewElem(Crt, 5) = NewPtoCont - 3
            End If
            NewPtoCont = NewPtoCont + 2
            If TipoEl(CORRISPONDENZE(Crt)) <> 0 Then
                Spezzati = Spezzati + 1
            End If
        End If
        ' Type 1 takes four right-side numbers, 5 to 8, and advances the counter by three.
        If TipoEl(CORRISPONDENZE(Crt)) = 1 Then
            NewElem(Crt, 5) = NewPtoCont
            NewElem(Crt, 6) = NewElem(Crt, 5) + 1
            NewElem(Crt, 7) = NewElem(Crt, 5) + 2
            NewElem(Crt, 8) = NewElem(Crt, 5) + 3
            If TipoElemSup = 4 Then
                NewElem(Crt, 5) = NewPtoCont - 3
            End If
            NewPtoCont = NewPtoCont + 2 + 1
            Spezzati = Spezzati + 1
        End If
        ' Type 2 takes the row above's 8, 7 and 6 as its 2, 3 and 4. Node 5 goes three under the
        ' counter, with 6 and 7 four and five above it.
        If TipoEl(CORRISPONDENZE(Crt)) = 2 Then
            NewElem(Crt, 2) = NewElem(Crt - 1, 8)
            NewElem(Crt, 3) = NewElem(Crt - 1, 7)
            NewElem(Crt, 4) = NewElem(Crt - 1, 6)
            NewElem(Crt, 5) = NewPtoCont - 3
            NewElem(Crt, 6) = NewElem(Crt, 5) + 4
            NewElem(Crt, 7) = NewElem(Crt, 5) + 5
            NewPtoCont = NewPtoCont + 2
            Spezzati = Spezzati + 1
        End If
        ' Type 3 takes six consecutive numbers, 5 through 8 and then 1 and 2, and advances the
        ' counter by five.
        If TipoEl(CORRISPONDENZE(Crt)) = 3 Then
            NewElem(Crt, 5) = NewPtoCont
            NewElem(Crt, 6) = NewElem(Crt, 5) + 1
            NewElem(Crt, 7) = NewElem(Crt, 5) + 2
            NewElem(Crt, 8) = NewElem(Crt, 5) + 3
            NewElem(Crt, 1) = NewElem(Crt, 5) + 4
            NewElem(Crt, 2) = NewElem(Crt, 5) + 5
            If TipoElemSup = 4 Then
                NewElem(Crt, 5) = NewPtoCont - 3
            End If
            NewPtoCont = NewPtoCont + 4 + 1
            Spezzati = Spezzati + 1
        End If
        ' Type 4 copies its nodes 4 to 7 from the row above's 2, 1, 8 and 7 and takes no new
        ' numbers.
        If TipoEl(CORRISPONDENZE(Crt)) = 4 Then
            NewElem(Crt, 4) = NewElem(Crt - 1, 2)
            NewElem(Crt, 5) = NewElem(Crt - 1, 1)
            NewElem(Crt, 6) = NewElem(Crt - 1, 8)
            NewElem(Crt, 7) = NewElem(Crt - 1, 7)
            Spezzati = Spezzati + 1
        End If

        GoTo NewElem1

Elemconpendenza1:
    End Sub
    ''' <summary>
    ''' Numbers the points of a later column with the same three passes as the first column. The
    ''' left side is matched to the right side of the previous column's elements. Each row with a
    ''' left neighbour either copies numbers from it or shifts the counter around the split types
    ''' there. OrdinaLatoSx then writes this column's left-side numbers back into those neighbours,
    ''' so both columns carry the same shared points.
    ''' </summary>
    Public Sub OrganizzaPuntiAltraColonna(ByVal Col)
        Dim Col1 As Integer
        Dim Crt As Integer
        Dim Cont As Integer
        Dim Indice As Integer
        Dim NrTotRighe As Integer
        Dim NewPtoCont As Integer
        Dim Spezzati As Integer
        Dim ElemProx As Integer
        Dim ElCorr As Integer
        Dim ElemSx As Single
        Dim ElemSxSup As Integer
        Dim ElemSxSup2 As Integer
        Dim ElemSxSup3 As Integer
        Dim TipoElemSx As Integer
        Dim TipoElemSxSup As Integer
        Dim MezzoSpezzVert As Integer
        Dim ANTIELEMSX As Integer
        Dim AntiElem As Integer
        Dim AntiSup As Integer
        Dim AntiUltimo As Integer
        Dim ElemSup As Integer
        Dim ElemSopra As Integer
        Dim ElemSopra2 As Integer
        Dim TipoElemSup As Integer
        Dim ElemInf As Integer

        Col1 = Col
        Crt = 0
        NewPtoCont = 0
        Spezzati = 0
        NrTotRighe = 0
        ' NrTotRighe is the number of rows in the earlier columns, so position NrTotRighe +
        ' NRElementiColonna(Col) is this column's last row.
        For Cont = 1 To Col1 - 1
            NrTotRighe = NrTotRighe + NRElementiColonna(Cont)
        Next Cont
        Crt = FirstElem(Col1) - 1
        ' The counter starts one past node 8 of the previous column's last row. In the three-row
        ' first-column example that is 12, the top-right corner of its top row.
        NewPtoCont = NewElem(Crt, 8) + 1
        Indice = 0
        ElemProx = CORRISPONDENZE(FirstElem(Col1))
        CercaElProxSx(ElemProx, ANTIELEMSX)
        If ANTIELEMSX <> 0 Then
            ' If the column top's left neighbour lies lower in the previous column, the climb
            ' counts the rows above it. It then moves the counter to node 7 of the row just above,
            ' the corner those two rows share.
            Do
                CercaElProxSup(ANTIELEMSX, ElemProx)
                If ElemProx = 0 Then Exit Do
                Indice = Indice + 1
                ANTIELEMSX = ElemProx
                NewPtoCont = NewElem(FirstElem(Col1 - 1) + Indice - 1, 7)
            Loop
        End If
        ANTIELEMSX = 0
        Col1 = Col

        'Lato sinistro degli elementi della colonna
StartOrganizzaAltraCol:
        MezzoSpezzVert = 0
        TipoElemSxSup = 0
        ElemSxSup = 0
        ElemSxSup2 = 0
        Crt = Crt + 1
        ElCorr = CORRISPONDENZE(Crt)
        ' Probes the left neighbour and up to three elements above it, whose types decide the
        ' offsets below. Without a left neighbour the type reads use index 0.
        CercaElProxSx(ElCorr, ElemSx)
        If ElemSx <> 0 Then
            CercaElProxSup(ElemSx, ElemSxSup)
        End If
        If ElemSxSup <> 0 Then
            CercaElProxSup(ElemSxSup, ElemSxSup2)
        End If
        If ElemSxSup2 <> 0 Then
            CercaElProxSup(ElemSxSup2, ElemSxSup3)
        End If
        TipoElemSx = TipoEl(ElemSx)
        TipoElemSxSup = TipoEl(ElemSxSup)
        ' MezzoSpezzVert is 3 when the element above the left neighbour is type 1 or 4, opening a
        ' gap of three between node 3 and nodes 2 and 1.
        If TipoElemSxSup = 0 Then MezzoSpezzVert = 0
        If TipoElemSxSup = 1 Then MezzoSpezzVert = 3
        If TipoElemSxSup = 2 Then MezzoSpezzVert = 0
        If TipoElemSxSup = 3 Then MezzoSpezzVert = 0
        If TipoElemSxSup = 4 Then MezzoSpezzVert = 3

        ' The end test comes after the probes, so the row past the column is probed as well.
        If Crt > NrTotRighe + NRElementiColonna(Col1) Then GoTo OrdinaLatoSx

        ' Types 2 and 3 get no new left side here; SkipLatoSx handles them.
        If TipoEl(ElCorr) > 1.5 And TipoEl(ElCorr) <> 4 Then GoTo SkipLatoSx

        NewElem(Crt, 3) = NewPtoCont
        NewElem(Crt, 2) = NewPtoCont + 1 + MezzoSpezzVert
        NewElem(Crt, 1) = NewPtoCont + 2 + MezzoSpezzVert
        ' With no left neighbour the row is numbered exactly as in the first column.
        If ElemSx = 0 Then
            NewPtoCont = NewPtoCont + 2
            GoTo StartOrganizzaAltraCol
        End If
        ' At the column top, with both a left neighbour and an element above it, the left side is
        ' copied from the neighbour's right side. The neighbour's nodes 5, 6 and 7 become this
        ' row's 3, 2 and 1.
        If Crt = FirstElem(Col1) And ElemSx <> 0 And ElemSxSup <> 0 Then
            AntiElem = ANTICorrispondenze(ElemSx)
            NewElem(Crt, 3) = NewElem(AntiElem, 5)
            NewElem(Crt, 2) = NewElem(AntiElem, 6)
            NewElem(Crt, 1) = NewElem(AntiElem, 7)
        End If
        ' A type 2 left neighbour puts nodes 2 and 1 four and five past node 3. If the element two
        ' above it is type 4, they move to seven and eight past, and the counter moves three
        ' further.
        If TipoEl(ElemSx) = 2 Then
            NewElem(Crt, 3) = NewPtoCont
            NewElem(Crt, 2) = NewPtoCont + 4
            NewElem(Crt, 1) = NewPtoCont + 5
            If TipoEl(ElemSxSup2) = 4 Then
                NewElem(Crt, 3) = NewPtoCont
                NewElem(Crt, 2) = NewPtoCont + 7
                NewElem(Crt, 1) = NewPtoCont + 8
                NewPtoCont = NewPtoCont + 3
            End If
            NewPtoCont = NewPtoCont + 5
            GoTo StartOrganizzaAltraCol
        End If
        ' The two cases below fire only at this column's top, with a type 0 neighbour under a type
        ' 2 under a type 1. They differ in whether that type 1 element heads the previous column.
        AntiSup = ANTICorrispondenze(ElemSxSup2)
        If TipoEl(ElemSx) = 0 And TipoEl(ElemSxSup) = 2 And TipoEl(ElemSxSup2) = 1 And AntiSup <> FirstElem(Col1 - 1) And Crt = FirstElem(Col1) Then
            NewElem(Crt, 3) = NewElem(AntiSup, 5) + 5
            NewElem(Crt, 2) = NewElem(Crt, 3) + 1
            NewElem(Crt, 1) = NewElem(Crt, 3) + 2
            NewPtoCont = NewPtoCont + 3
        End If
        AntiSup = ANTICorrispondenze(ElemSxSup2)
        If TipoEl(ElemSx) = 0 And TipoEl(ElemSxSup) = 2 And TipoEl(ElemSxSup2) = 1 And AntiSup = FirstElem(Col1 - 1) And Crt = FirstElem(Col1) Then
            ANTIELEMSX = ANTICorrispondenze(ElemSx)
            AntiUltimo = ANTICorrispondenze(LastElem(Col1 - 1))
            ' Here the numbers are taken six to eight past node 8 of the previous column's last
            ' row.
            NewElem(Crt, 3) = NewElem(AntiUltimo, 8) + 6
            NewElem(Crt, 2) = NewElem(AntiUltimo, 8) + 7
            NewElem(Crt, 1) = NewElem(AntiUltimo, 8) + 8
            NewPtoCont = NewPtoCont + 3
        End If
        ' Each numbered left side advances the counter by two, plus three when the element above
        ' the left neighbour is type 1 or 4, matching the gap MezzoSpezzVert set.
        NewPtoCont = NewPtoCont + 2
        If TipoElemSxSup = 1 Then NewPtoCont = NewPtoCont + 3
        If TipoElemSxSup = 4 Then NewPtoCont = NewPtoCont + 3
        If TipoEl(ElCorr) > 0.5 Then Spezzati = Spezzati + 1

SkipLatoSx:
        ' Type 2 shares node 1 with the row above; type 3 only takes node 3 from the counter.
        If TipoEl(ElCorr) = 2 Then
            NewElem(Crt, 1) = NewElem(Crt - 1, 1)
        End If
        If TipoEl(ElCorr) = 3 Then
            NewElem(Crt, 3) = NewPtoCont
            If Crt = FirstElem(Col1) Then NewElem(Crt, 3) = NewPtoCont
        End If
        GoTo StartOrganizzaAltraCol

        'Allineo i punti degli elementi della colonna a sinistra
OrdinaLatoSx:
        ' Second pass over the column. For each row of type 0, 1 or 4 with a left neighbour, this
        ' row's left-side numbers are written into the neighbour's NewElem row, found through
        ' ANTICorrispondenze. For split neighbours, the extra nodes and the rows next to them are
        ' adjusted as well.
        Crt = FirstElem(Col1) - 1
StartOrdinaLatoSx:
        Crt = Crt + 1
        If Crt > FirstElem(Col1) + NRElementiColonna(Col1) - 1 Then GoTo FineOrdinaLatoSx
        ElCorr = CORRISPONDENZE(Crt)
        ' Rows of types 2 and 3, and rows with no left neighbour, are passed over by position. A
        ' processed row with no lower neighbour ends the pass.
        If TipoEl(ElCorr) = 2 Or TipoEl(ElCorr) = 3 Then GoTo StartOrdinaLatoSx
        CercaElProxSx(ElCorr, ElemSx)
        If ElemSx = 0 Then GoTo StartOrdinaLatoSx
        If ElemSx <> 0 Then
            CercaElProxSup(ElemSx, ElemSxSup)
        End If
        If ElemSxSup <> 0 Then
            CercaElProxSup(ElemSxSup, ElemSxSup2)
        End If
        If ElemSxSup2 <> 0 Then
            CercaElProxSup(ElemSxSup2, ElemSxSup3)
        End If
        ANTIELEMSX = ANTICorrispondenze(ElemSx)
        If TipoEl(ElemSx) = 0 Then
            NewElem(ANTIELEMSX, 5) = NewElem(Crt, 3)
            NewElem(ANTIELEMSX, 6) = NewElem(Crt, 2)
            NewElem(ANTIELEMSX, 7) = NewElem(Crt, 1)
        End If
        ' A type 2 neighbour also gets nodes 4, 3 and 2 one, two and three past this row's node 3.
        ' The element above it takes those as its nodes 6, 7 and 8, with the same node 5.
        If TipoEl(ElemSx) = 2 Then
            NewElem(ANTIELEMSX, 5) = NewElem(Crt, 3)
            NewElem(ANTIELEMSX, 6) = NewElem(Crt, 2)
            NewElem(ANTIELEMSX, 7) = NewElem(Crt, 1)
            NewElem(ANTIELEMSX, 2) = NewElem(Crt, 3) + 3
            NewElem(ANTIELEMSX, 3) = NewElem(Crt, 3) + 2
            NewElem(ANTIELEMSX, 4) = NewElem(Crt, 3) + 1
            CercaElProxSup(ElemSx, ElemSup)
            ElemSup = ANTICorrispondenze(ElemSup)
            If ElemSup <> 0 Then
                NewElem(ElemSup, 5) = NewElem(ANTIELEMSX, 5)
                NewElem(ElemSup, 6) = NewElem(ANTIELEMSX, 4)
                NewElem(ElemSup, 7) = NewElem(ANTIELEMSX, 3)
                NewElem(ElemSup, 8) = NewElem(ANTIELEMSX, 2)
            End If
        End If
        ' A type 3 neighbour gets 8, 1 and 2 right after this row's node 1. The row after the
        ' neighbour then takes its 7, 4, 5 and 6 from it.
        If TipoEl(ElemSx) = 3 Then
            NewElem(ANTIELEMSX, 5) = NewElem(Crt, 3)
            NewElem(ANTIELEMSX, 6) = NewElem(Crt, 2)
            NewElem(ANTIELEMSX, 7) = NewElem(Crt, 1)
            NewElem(ANTIELEMSX, 8) = NewElem(Crt, 1) + 1
            NewElem(ANTIELEMSX, 1) = NewElem(Crt, 1) + 2
            NewElem(ANTIELEMSX, 2) = NewElem(Crt, 1) + 3
            NewElem(ANTIELEMSX + 1, 7) = NewElem(ANTIELEMSX, 7)
            NewElem(ANTIELEMSX + 1, 4) = NewElem(ANTIELEMSX, 2)
            NewElem(ANTIELEMSX + 1, 5) = NewElem(ANTIELEMSX, 1)
            NewElem(ANTIELEMSX + 1, 6) = NewElem(ANTIELEMSX, 8)
        End If
        ' These later cases overwrite what the type checks above wrote for the same neighbour, so
        ' their order matters.
        If TipoEl(ElemSx) = 2 And TipoEl(ElemSxSup) = 1 And TipoEl(ElemSxSup2) = 4 Then
            NewElem(ANTIELEMSX, 7) = NewElem(Crt, 1)
            NewElem(ANTIELEMSX, 6) = NewElem(Crt, 2)
            NewElem(ANTIELEMSX, 5) = NewElem(Crt, 3)
            NewElem(ANTIELEMSX, 4) = NewElem(Crt, 3) + 4
            NewElem(ANTIELEMSX, 3) = NewElem(Crt, 3) + 5
            NewElem(ANTIELEMSX, 2) = NewElem(Crt, 3) + 6
            AntiElem = ANTICorrispondenze(ElemSxSup)
            NewElem(AntiElem, 5) = NewElem(Crt, 3)
            NewElem(AntiElem, 6) = NewElem(Crt, 3) + 4
            NewElem(AntiElem, 7) = NewElem(Crt, 3) + 5
            NewElem(AntiElem, 8) = NewElem(Crt, 3) + 6
            AntiElem = ANTICorrispondenze(ElemSxSup2)
            NewElem(AntiElem, 7) = NewElem(Crt, 3)
            NewElem(AntiElem, 6) = NewElem(Crt, 3) + 1
            NewElem(AntiElem, 5) = NewElem(Crt, 3) + 2
            NewElem(AntiElem, 4) = NewElem(Crt, 3) + 3
        End If
        ' At the column top, with a type 0 neighbour under a type 2 under a type 1, the two
        ' elements above the neighbour are renumbered starting five under this row's node 3.
        If TipoEl(ElemSx) = 0 And TipoEl(ElemSxSup) = 2 And TipoEl(ElemSxSup2) = 1 And Crt = FirstElem(Col1) Then
            ANTIELEMSX = ANTICorrispondenze(ElemSx)
            NewElem(ANTIELEMSX, 7) = NewElem(Crt, 1)
            NewElem(ANTIELEMSX, 6) = NewElem(Crt, 2)
            NewElem(ANTIELEMSX, 5) = NewElem(Crt, 3)
            AntiElem = ANTICorrispondenze(ElemSxSup)
            NewElem(AntiElem, 5) = NewElem(Crt, 3) - 5
            NewElem(AntiElem, 4) = NewElem(AntiElem, 5) + 1
            NewElem(AntiElem, 3) = NewElem(AntiElem, 5) + 2
            NewElem(AntiElem, 2) = NewElem(AntiElem, 5) + 3
            NewElem(AntiElem, 6) = NewElem(AntiElem, 5) + 4
            NewElem(AntiElem, 7) = NewElem(AntiElem, 5) + 5
            AntiElem = ANTICorrispondenze(ElemSxSup2)
            NewElem(AntiElem, 5) = NewElem(Crt, 3) - 5
            NewElem(AntiElem, 6) = NewElem(AntiElem, 5) + 1
            NewElem(AntiElem, 7) = NewElem(AntiElem, 5) + 2
            NewElem(AntiElem, 8) = NewElem(AntiElem, 5) + 3
        End If
        CercaElProxInf(ElCorr, ElemInf)
        If ElemInf <> 0 Then GoTo StartOrdinaLatoSx

FineOrdinaLatoSx:
        'Punti centrali degli elementi
        Indice = FirstElem(Col1) - 1
        ' The middle pass starts at node 7 of the previous column's last row. If this column's
        ' last element has no left neighbour, it starts at that element's own node 1 instead.
        ' Three more are added when the previous column ends in a type 4.
        NewPtoCont = NewElem(Indice, 7)
        Indice = LastElem(Col1)
        CercaElProxSx(Indice, ElemSup)
        If ElemSup = 0 Then
            NewPtoCont = NewElem(ANTICorrispondenze(Indice), 1)
        End If
        NrElem = NrElem
        Crt = FirstElem(Col1) - 1
        If TipoEl(LastElem(Col1 - 1)) = 4 Then NewPtoCont = NewPtoCont + 3
NewRret1:
        ' Nodes 4 and 8 are numbered as in the first column, but without the first-row override.
        Crt = Crt + 1
        If Crt > NrElem Then GoTo ElemRettangDx
        ElCorr = CORRISPONDENZE(Crt)
        If Crt > NrTotRighe + NRElementiColonna(Col1) Then GoTo ElemRettangDx

        If TipoEl(ElCorr) < 1.5 Or TipoEl(ElCorr) = 3 Then
            NewElem(Crt, 4) = NewPtoCont + 1
            NewPtoCont = NewPtoCont + 1
        End If
        If TipoEl(ElCorr) = 0 Then NewElem(Crt, 8) = NewElem(Crt, 4) + 1
        If TipoEl(ElCorr) = 2 Then NewElem(Crt, 8) = NewElem(Crt - 1, 4) + 1
        If TipoEl(ElCorr) = 4 Then NewElem(Crt, 8) = NewElem(Crt - 1, 4) + 1
        GoTo NewRret1

        'Lato destro degli elementi
ElemRettangDx:
        NrElem = NrElem
        Spezzati = 0
        ' The right side starts one past node 8 of the column's last row, the highest number the
        ' middle pass gave.
        Crt = FirstElem(Col1) - 1
        Indice = Crt + NRElementiColonna(Col1)
        NewPtoCont = NewElem(Indice, 8) + 1
        Spezzati = 0
NewElemDx:
        Crt = Crt + 1
        ElCorr = CORRISPONDENZE(Crt)
        ' The element above and the one above that are probed before the end test; their types
        ' decide the shifts for rows under type 4 elements.
        CercaElProxSup(ElCorr, ElemSopra)
        TipoElemSup = TipoEl(ElemSopra)
        CercaElProxSup(ElemSopra, ElemSopra2)

        If Crt > FirstElem(Col1) + NRElementiColonna(Col1) - 1 Then GoTo FineColonna

        If TipoEl(ElCorr) = 0 Then
            NewElem(Crt, 5) = NewPtoCont
            ' As in the first column, a row under a type 4 element takes node 5 three under the
            ' counter.
            If TipoElemSup = 4 Then
                NewElem(Crt, 5) = NewPtoCont - 3
            End If
            NewElem(Crt, 6) = NewPtoCont + 1
            NewElem(Crt, 7) = NewPtoCont + 2
            NewPtoCont = NewPtoCont + 2
            If TipoEl(ElCorr) > 0.5 Then Spezzati = Spezzati + 1
            TipoElemSup = TipoEl(ElCorr - 1)
            If TipoEl(ElCorr) <> 0 Then
                Spezzati = Spezzati + 1
            End If
        Else
            ' Type 1 takes four numbers from the counter. When the element above is type 4, node 5
            ' moves three under the counter and 6 to 8 follow four to six past it.
            If TipoEl(ElCorr) = 1 Then
                NewElem(Crt, 5) = NewPtoCont
                NewElem(Crt, 6) = NewElem(Crt, 5) + 1
                NewElem(Crt, 7) = NewElem(Crt, 5) + 2
                NewElem(Crt, 8) = NewElem(Crt, 5) + 3
                If TipoEl(ElemSopra) = 4 Then
                    NewElem(Crt, 5) = NewPtoCont - 3
                    NewElem(Crt, 6) = NewElem(Crt, 5) + 4
                    NewElem(Crt, 7) = NewElem(Crt, 5) + 5
                    NewElem(Crt, 8) = NewElem(Crt, 5) + 6
                End If
                Spezzati = Spezzati + 1
            End If
            If TipoEl(ElCorr) = 2 Then
                NewElem(Crt, 2) = NewElem(Crt - 1, 8)
                NewElem(Crt, 3) = NewElem(Crt - 1, 7)
                NewElem(Crt, 4) = NewElem(Crt - 1, 6)
                NewElem(Crt, 5) = NewPtoCont
                NewElem(Crt, 6) = NewElem(Crt, 5) + 4
                NewElem(Crt, 7) = NewElem(Crt, 5) + 5
                ' The first parameter is ByVal, so the search reads ElemSup's value even though
                ' the same variable receives the result. The second call therefore yields the
                ' element two above this one.
                CercaElProxSup(ElCorr, ElemSup)
                If ElemSup <> 0 Then
                    CercaElProxSup(ElemSup, ElemSup)
                End If
                If TipoEl(ElemSup) = 4 Then
                    NewElem(Crt, 5) = NewPtoCont - 3
                    NewElem(Crt, 6) = NewElem(Crt, 5) + 7
                    NewElem(Crt, 7) = NewElem(Crt, 5) + 8
                End If
                NewPtoCont = NewPtoCont + 5
                Spezzati = Spezzati + 1
            End If
            ' Type 3 takes six numbers in a run, 5 to 8 and then 1 and 2, and advances the counter
            ' by five.
            If TipoEl(ElCorr) = 3 Then
                NewElem(Crt, 5) = NewPtoCont
                NewElem(Crt, 6) = NewPtoCont + 1
                NewElem(Crt, 7) = NewPtoCont + 2
                NewElem(Crt, 8) = NewPtoCont + 3
                NewElem(Crt, 1) = NewPtoCont + 4
                NewElem(Crt, 2) = NewPtoCont + 5
                If TipoElemSup = 4 Then
                    NewElem(Crt, 5) = NewPtoCont - 3
                End If
                NewPtoCont = NewPtoCont + 5
                Spezzati = Spezzati + 1
            End If
            ' Type 4 copies nodes 4 to 7 from the row above and takes no new numbers.
            If TipoEl(ElCorr) = 4 Then
                NewElem(Crt, 4) = NewElem(Crt - 1, 2)
                NewElem(Crt, 5) = NewElem(Crt - 1, 1)
                NewElem(Crt, 6) = NewElem(Crt - 1, 8)
                NewElem(Crt, 7) = NewElem(Crt - 1, 7)
                If TipoEl(ElemSopra2) = 7 Then
                    NewElem(Crt, 4) = NewElem(Crt - 2, 7) + 5
                    NewElem(Crt, 5) = NewElem(Crt - 2, 7) + 4
                    NewElem(Crt, 6) = NewElem(Crt - 2, 7) + 3
                    NewElem(Crt, 7) = NewElem(Crt - 2, 7) + 2
                    Stop
                End If
                Spezzati = Spezzati + 1
            End If
        End If
        GoTo NewElemDx

FineColonna:
        NrElem = NrElem
        NrPunti = NrPunti
        Col1 = Col
    End Sub
    ''' <summary>
    ''' Turns the edited mesh into the numbered form the finite-element run needs and writes the run
    ''' files. Order matters: cleanup comes before the column walk, and the walk before
    ''' ANTICorrispondenze. That map must exist before the point numbering passes, which read it,
    ''' and Rinumeratutto finally moves all arrays into the new order. A runtime error after the
    ''' handler is armed jumps to NoOrganize, which disables the run command and shows a message.
    ''' </summary>
    Public Sub PreparaCalcoloFEM()
        Dim Rin As String
        Dim Cnt As Integer, Iq As Integer, ii As Integer, i As Integer, jk As Integer, K As Integer
        Dim ElemDx As Integer, AnElem As Integer, ElemSup As Integer, ElemInf As Integer, k1 As Integer
        Dim ElemPunto As Integer, ElementoNumero As Integer, ProT As Integer, proxi As Integer
        Dim ElDoppio As Integer, NrTolti As Integer, ElTolti As Integer

        AAAScriveFileProtect()

        VisSuoli = "SI"
        VisMesh = "NO"
        VisNodi = "NO"
        VisVincoli = "NO"

        If FormMoreRowCols.Visible Then VisMesh = "SI"

        ' Two equations per point, counted before cleanup; the equation numbers themselves come
        ' from SloGe1.
        NrEquaz = NrPunti * 2

        LavoroMouse = LavoroMouse

        ' This is set before the error handler is armed; NoOrganize sets it back to "NO" when the
        ' organisation below stops on an error.
        CalcoloPronto = "SI"
        FEAInput.RunFEAToolStripMenuItem.Enabled = True

        ' The CHCKSLOPE mode survives AnnullaOpzioni; any other mode comes back as Principale.
        Rin = "Principale"
        If LavoroMouse = "CHCKSLOPE" Then Rin = LavoroMouse
        'Riparti con pagina nuova
        AnnullaOpzioni()
        LavoroMouse = Rin

        PianoVirtualeZoom.Dispose()

        On Error GoTo NoOrganize

        ' CORRISPONDENZE and NewElem are sized on the element count before cleanup, which only
        ' lowers it. The per-column arrays start with room for column 1 and grow by one per column
        ' during the walk.
        ReDim CORRISPONDENZE(NrElem + 1)
        ReDim NewElem(NrElem + 1, 8)
        ReDim NuovaX(NrPunti + 1)
        ReDim NuovaY(NrPunti + 1)
        ReDim ElSegnato(NrElem + 1)

        ReDim NrSpezzatiLocali(2)
        ReDim NRElementiColonna(2)
        ReDim FirstElem(2)
        ReDim LastElem(2)
        ReDim OffsRigheSup(2)
        ReDim OffsRigheInf(2)

        ReDim NewElem(NrElem + 1, 8)

        ReDim OldFirstElem(1)

        OldNrPunti = NrPunti
        OldNrElem = NrElem

        'Tolgo gli elementi con nodi nulli, doppi o isolati
        ElTolti = 0
' Elements with any node 0 are removed first. After a removal, the row shifted into that slot is
' not checked in the same scan, so the scan restarts until a pass removes nothing.
RicominciaTogli:
        i = 0
        NrTolti = 0
ProssimoElemento:
        i = i + 1
        If i <= NrElem Then
            For jk = 1 To 8
                If ELEM(i, jk) = 0 Then
                    TogliElemento(i)
                    ElTolti = ElTolti + 1
                    NrTolti = NrTolti + 1
                    NrElem = NrElem - 1
                    GoTo ProssimoElemento
                End If
            Next jk
            GoTo ProssimoElemento
        End If
        If NrTolti <> 0 Then GoTo RicominciaTogli

        ' Two elements are duplicates when their four corners, the odd columns, match slot by
        ' slot. Of each pair, the higher index is removed.
        ElTolti = 0
        For ii = 1 To NrElem
            ElDoppio = 0
            For Iq = 1 To NrElem
                ' Rows marked -1 in ElSegnato are not compared as the second element of a pair.
                If ii <> Iq AndAlso ElSegnato(Iq) <> -1 Then
                    i = 0
                    For jk = 1 To 7 Step 2
                        If ELEM(ii, jk) = ELEM(Iq, jk) Then i = i + 1
                    Next jk
                    If i = 4 Then
                        ElDoppio = ii
                        If Iq > ii Then ElDoppio = Iq
                        TogliElemento(ElDoppio)
                        ElTolti = ElTolti + 1
                        If ElDoppio > NrElem - ElTolti Then ElTolti = ElTolti - 1
                        ElDoppio = 0
                    End If
                End If
            Next Iq
        Next ii
        ' Removals are subtracted only after the scan, so the loops above run over the earlier
        ' count.
        NrElem = NrElem - ElTolti
        ElTolti = 0
        i = 0
' An element with no neighbour in any of the four directions is removed. Control then returns to
' the zero-node scan, which falls through to the duplicate and isolated checks again, so they
' rerun over the shortened list.
CercaIsolato:
        i = i + 1
        If i > NrElem Then GoTo FineTogli
        CercaElProxSx(i, ElemPunto)
        If ElemPunto <> 0 Then GoTo CercaIsolato
        CercaElProxSup(i, ElemPunto)
        If ElemPunto <> 0 Then GoTo CercaIsolato
        CercaElProxDx(i, ElemPunto)
        If ElemPunto <> 0 Then GoTo CercaIsolato
        CercaElProxInf(i, ElemPunto)
        If ElemPunto <> 0 Then GoTo CercaIsolato
        TogliElemento(i)
        NrElem = NrElem - 1
        GoTo ProssimoElemento

FineTogli:
        NrElem = NrElem - ElTolti
        ElTolti = 0
        XP(1) = XP(1)

        ' The first column starts at the element CercaPrimoEl reaches. Each pass of StartColonna
        ' first grows the per-column arrays by one entry. It then organises column Cnt and looks
        ' for a right neighbour to start the next column. The walk ends at EEnd.
        CercaPrimoEl(ElemPunto)
        FirstElem(1) = ElemPunto
        ElementoNumero = FirstElem(1)
        NrTotColonne = 1
        Cnt = 1

StartColonna:
        ' On the first pass Iq still holds the end value of the duplicate scan, which is past
        ' every element number left whenever that scan ran. A start element equal to the last one
        ' organised skips the block and ends the walk.
        If Iq <> ElementoNumero Then
            Iq = ElementoNumero
            ' Each per-column array grows to Cnt+2 so column Cnt+1 has a slot; index 0 is not
            ' carried over and reads 0.
            RiDimIntVettore(Cnt + 1, Cnt + 2, OldFirstElem, OldFirstElem)
            RiDimIntVettore(Cnt + 1, Cnt + 2, FirstElem, FirstElem)
            RiDimIntVettore(Cnt + 1, Cnt + 2, LastElem, LastElem)
            RiDimIntVettore(Cnt + 1, Cnt + 2, NRElementiColonna, NRElementiColonna)
            RiDimIntVettore(Cnt + 1, Cnt + 2, NrSpezzatiLocali, NrSpezzatiLocali)
            RiDimIntVettore(Cnt + 1, Cnt + 2, OffsRigheSup, OffsRigheSup)
            RiDimIntVettore(Cnt + 1, Cnt + 2, OffsRigheInf, OffsRigheInf)
            OrganizzaElementiColonna(Cnt, ElementoNumero)
            AnElem = ElementoNumero
            ' A start element of type 2 or 4 is first climbed to the top before the search for the
            ' next column.
            If TipoEl(AnElem) = 2 Or TipoEl(AnElem) = 4 Then
                Do
                    CercaElProxSup(AnElem, ElemSup)
                    If ElemSup <> 0 Then AnElem = ElemSup
                    If ElemSup = 0 Then GoTo SuseguoOra
                Loop
            End If
SuseguoOra:
            ElementoNumero = AnElem
            ' Scans down the column for a right neighbour that can start the next column. Lower
            ' elements of type 1 or 4 are stepped through. At other rows, the right neighbour, the
            ' element above and the rows around them are probed, partly in the neeXT loop. Finding
            ' no further element and no right neighbour ends the walk at EEnd.
            For ii = 1 To NRElementiColonna(Cnt)
                CercaElProxInf(AnElem, ElemInf)
                k1 = TipoEl(ElemInf)
                If k1 = 1 Or k1 = 4 Then
                    AnElem = ElemInf
                Else
                    CercaElProxDx(ElemInf, ElemDx)
                    If ElemDx <> 0 And TipoEl(ElemInf) <> 1 And TipoEl(ElemInf) <> 4 Then
                        If ElemDx = 0 And ElemInf = 0 Then GoTo EEnd
                        ElementoNumero = ElemDx
                        NrTotColonne = NrTotColonne + 1
                        Cnt = Cnt + 1
                        GoTo StartColonna
                    End If
                    CercaElProxSup(AnElem, ElemSup)
                    AnElem = ElemSup
                    CercaElProxDx(ElemSup, ElemDx)
                    If ElemSup <> 0 And ElemDx = 0 Then GoTo neeXT
                    If ElemSup = 0 And ElemDx = 0 Then GoTo EEnd
                    If ElemDx <> 0 And TipoEl(ElemDx) <> 3 And TipoEl(ElemDx) <> 2 Then
                        ElementoNumero = ElemDx
                        NrTotColonne = NrTotColonne + 1
                        Cnt = Cnt + 1
                        GoTo StartColonna
                    End If
                    If ElemDx = 0 And ElemInf = 0 Then GoTo EEnd
                    If ElemDx <> 0 And TipoEl(ElemInf) = 1 And TipoEl(ElemInf) = 4 Then
                        AnElem = ElemInf
                        CercaElProxInf(AnElem, ElemInf)
                        AnElem = ElemInf
                    End If

                    If ElemDx = 0 And ElemInf <> 0 Then GoTo neeXT
                    GoTo StartColonna
neeXT:
                    CercaElProxSup(AnElem, ElemSup)
                    AnElem = ElemSup
                    CercaElProxDx(ElemSup, ElemDx)
                    If ElemSup <> 0 And ElemDx = 0 Then GoTo neeXT
                    If ElemDx <> 0 And TipoEl(ElemDx) <> 2 And TipoEl(ElemDx) <> 3 Then
                        ElementoNumero = ElemDx
                        NrTotColonne = NrTotColonne + 1
                        Cnt = Cnt + 1
                        GoTo StartColonna
                    End If
                    AnElem = ElemInf
                    CercaElProxInf(AnElem, ElemInf)
                    AnElem = ElemInf
                    CercaElProxDx(ElemInf, ElemDx)
                    If ElemInf <> 0 And ElemDx = 0 Then GoTo neeXT
                    If ElemDx <> 0 And TipoEl(ElemDx) <> 2 And TipoEl(ElemDx) <> 3 Then
                        ElementoNumero = ElemDx
                        NrTotColonne = NrTotColonne + 1
                        Cnt = Cnt + 1
                        GoTo StartColonna
                    End If
                    If ElemInf = 0 And ElemDx = 0 Then GoTo EEnd
                    GoTo StartColonna
                End If
            Next ii
        End If
EEnd:
        ' ANTICorrispondenze inverts CORRISPONDENZE: if position 1 holds old element 5, entry 5
        ' becomes 1.
        ReDim ANTICorrispondenze(NrElem + 1)

        For Cnt = 1 To NrElem
            AnElem = CORRISPONDENZE(Cnt)
            ANTICorrispondenze(AnElem) = Cnt
        Next Cnt

        CORRISPONDENZE(1) = CORRISPONDENZE(1)

        OrganizzaPuntiPrimaColonna()
        NrElem = NrElem

        ' Columns 2 to NrCol are numbered in order, each matching its left side to the column
        ' before it.
        For Cnt = 2 To NrCol

            OrganizzaPuntiAltraColonna(Cnt)

        Next Cnt

        NrPunti = NrPunti
        ProT = 0
        ' The point count becomes the largest number in NewElem; Rinumeratutto sizes XP, YP and
        ' LIBERTA on it.
        For Cnt = 1 To NrElem                'Ora calcolo il nr. di punti
            For jk = 1 To 8
                If NewElem(Cnt, jk) > ProT Then
                    ProT = NewElem(Cnt, jk)
                End If
            Next jk
        Next Cnt
        NrPunti = ProT
        Rinumeratutto()
        NrPunti = NrPunti
        XP(1) = XP(1)
        YP(1) = YP(1)
        ProT = 0
        ' Walks point numbers from the highest down, passing each number no element uses to
        ' RiduciPunti. The walk stops after number 1.
        proxi = NrPunti + 1
StartRoPu:
        proxi = proxi - 1
        For i = 1 To NrElem
            For K = 1 To 8
                If ELEM(i, K) = proxi Then GoTo StartRoPu
            Next K
        Next i
        If proxi <> 0 Then
            Call RiduciPunti(proxi)
        End If
        If proxi > 1 Then GoTo StartRoPu
        NrPunti = NrPunti - ProT

        CalcoloPronto = "SI"
        SalvaFileLegame()
        Scrivi0FEMSteering()
        Scrivi0FEMFEA()
        Scrivi0FEMSteering()

        GoTo ExitOrganize
NoOrganize:

        CalcoloPronto = "NO"
        FEAInput.RunFEAToolStripMenuItem.Enabled = False
        MsgBox("Mesh Error - Unable prepare data. Control input, try UNDO and resume")
ExitOrganize:
        ' The form is refreshed only in CHCKSLOPE mode and when more than one element is left.
        If LavoroMouse = "CHCKSLOPE" Then
            If NrElem > 1 Then FEAInput.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Builds MatriceNu with NumeroNuovo rows and copies columns 1 and 2 of rows 1 to the smaller
    ''' count minus one. Row 0 and added rows stay 0. Counts are sizes, one more than the number of
    ''' items, so shrinking from 6 to 4 keeps rows 1 to 3.
    ''' </summary>
    Public Sub RidimSingleMatrice2(ByVal NumeroVecchio As Integer, ByVal NumeroNuovo As Integer, ByRef MatriceVe(,) As Single, ByRef MatriceNu(,) As Single)

        Dim NrElementi1, indice As Integer
        NrElementi1 = NumeroVecchio - 1

        If NumeroNuovo < NumeroVecchio Then
            NrElementi1 = NumeroNuovo - 1
        End If
        ReDim MatriceNu(NumeroNuovo, 3)
        For indice = 1 To NrElementi1
            MatriceNu(indice, 1) = MatriceVe(indice, 1)
            MatriceNu(indice, 2) = MatriceVe(indice, 2)
        Next

    End Sub
    ''' <summary>
    ''' Makes a new array with upper bound NumeroNuovo and copies items 1 to the smaller count minus
    ''' one. Vettore is ByVal, so passing one variable as both arguments keeps the old array
    ''' reachable after the ReDim replaces the caller's variable. Example: sizes 4 to 6 copy items 1
    ''' to 3 and leave 4 and 5 at 0; index 0 is not copied.
    ''' </summary>
    Public Sub RidimSingleVettore(ByVal NumeroVecchio As Integer, ByVal NumeroNuovo As Integer, ByVal Vettore() As Single, ByRef SUPPORTO1() As Single)
        Dim NrElementi1, indice As Integer
        NrElementi1 = NumeroVecchio - 1

        If NumeroNuovo < NumeroVecchio Then
            NrElementi1 = NumeroNuovo - 1
        End If
        ReDim SUPPORTO1(NumeroNuovo)
        For indice = 1 To NrElementi1
            SUPPORTO1(indice) = Vettore(indice)
        Next

    End Sub
    ''' <summary>
    ''' String version of RidimSingleVettore with the same counts; items added by the ReDim are
    ''' Nothing.
    ''' </summary>
    Public Sub RidimStringVettore(ByVal NumeroVecchio As Integer, ByVal NumeroNuovo As Integer, ByVal VettoreS() As String, ByRef SUPPORTO1S() As String)
        Dim NrElementi1 As Integer
        Dim indice As Integer
        NrElementi1 = NumeroVecchio - 1

        If NumeroNuovo < NumeroVecchio Then
            NrElementi1 = NumeroNuovo - 1
        End If
        ReDim SUPPORTO1S(NumeroNuovo)
        For indice = 1 To NrElementi1
            SUPPORTO1S(indice) = VettoreS(indice)
        Next

    End Sub

    ''' <summary>
    ''' Resizes an eight-column node table through a local copy, so ELEM can be passed as both
    ''' arrays: its data is saved before the ReDim of Matrice8New replaces it. Rows 1 to the smaller
    ''' count minus one keep their eight entries, new rows are 0, and row 0 is dropped. Example: 4
    ''' to 6 keeps rows 1 to 3 and adds zero rows 4 and 5.
    ''' </summary>
    Public Sub Ridimensiona8(ByRef Matrice8Old(,) As Integer, ByRef Matrice8New(,) As Integer, ByVal VecchioIndice As Integer, ByRef NuovoIndice As Integer)
        Dim IndiceTemporaneo As Integer
        Dim Matrice8Supporto(,) As Integer
        Dim indice1, indice2 As Integer
        ReDim Matrice8Supporto(NuovoIndice, 9)

        IndiceTemporaneo = VecchioIndice - 1
        Dim indice3, indice4, indice5, indice6 As Integer
        If NuovoIndice < VecchioIndice Then IndiceTemporaneo = NuovoIndice - 1
        ' A count of 1 leaves nothing to copy.
        If IndiceTemporaneo <> 0 Then
            For indice1 = 1 To IndiceTemporaneo
                For indice2 = 1 To 8
                    Matrice8Supporto(indice1, indice2) = Matrice8Old(indice1, indice2)
                Next
            Next
        End If

        If NuovoIndice >= VecchioIndice Then
            For indice3 = VecchioIndice To NuovoIndice - 1
                For indice4 = 1 To 8
                    Matrice8Supporto(indice3, indice4) = 0
                Next
            Next

        End If
        ReDim Matrice8New(NuovoIndice, 9)

        For indice5 = 1 To NuovoIndice - 1
            For indice6 = 1 To 8
                Matrice8New(indice5, indice6) = Matrice8Supporto(indice5, indice6)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Resizes every per-element array to hold NuoviElem items, keeping items 1 up to the smaller
    ''' of the two counts.
    ''' </summary>
    Public Sub RidimensionaNrElementi(ByVal VecchiElem, ByVal NuoviElem)

        Ridimensiona8(ELEM, ELEM, VecchiElem + 1, NuoviElem + 1)
        RiDimIntVettore(VecchiElem + 1, NuoviElem + 1, TipoEl, TipoEl)
        RiDimIntVettore(VecchiElem + 1, NuoviElem + 1, MatElem, MatElem)
        RiDimIntVettore(VecchiElem + 1, NuoviElem + 1, ElSegnato, ElSegnato)
        RidimSingleVettore(VecchiElem + 1, NuoviElem + 1, Sovracc, Sovracc)
        RidimSingleVettore(VecchiElem + 1, NuoviElem + 1, Sovracc1H, Sovracc1H)
        RidimSingleVettore(VecchiElem + 1, NuoviElem + 1, Sovracc2H, Sovracc2H)
        RidimSingleVettore(VecchiElem + 1, NuoviElem + 1, Sovracc1V, Sovracc1V)
        RidimSingleVettore(VecchiElem + 1, NuoviElem + 1, Sovracc2V, Sovracc2V)

    End Sub
    ''' <summary>
    ''' Same resize for the per-point arrays; points added to LIBERTA start free in both directions.
    ''' </summary>
    Public Sub RidimensionaNrPunti(ByVal VecchiPunti, ByVal NuoviPunti)

        RidimLiberta2(VecchiPunti + 1, NuoviPunti + 1, LIBERTA, LIBERTA)
        RidimSingleVettore(VecchiPunti + 1, NuoviPunti + 1, XP, XP)

        RidimSingleVettore(VecchiPunti + 1, NuoviPunti + 1, YP, YP)
        RidimSingleVettore(VecchiPunti + 1, NuoviPunti + 1, CarPuntoH, CarPuntoH)
        RidimSingleVettore(VecchiPunti + 1, NuoviPunti + 1, CarPuntoV, CarPuntoV)

    End Sub
    ''' <summary>
    ''' Copies columns 1 and 2 from row 0 up to the smaller count minus one, then sets added rows to
    ''' 1, which means free. VeMatrice is ByVal, so one variable can be passed for both arguments.
    ''' Example: 4 to 6 copies rows 0 to 3 and frees rows 4 and 5.
    ''' </summary>
    Public Sub RidimLiberta2(ByVal NumeroVecchio As Integer, ByVal NumeroNuovo As Integer, ByVal VeMatrice(,) As Integer, ByRef NuMatrice(,) As Integer)
        Dim NrElementi1 As Integer
        Dim Indice As Integer

        NrElementi1 = NumeroVecchio - 1
        If NumeroNuovo < NumeroVecchio Then NrElementi1 = NumeroNuovo - 1

        ReDim NuMatrice(NumeroNuovo, 3)

        For Indice = 0 To NrElementi1
            NuMatrice(Indice, 1) = VeMatrice(Indice, 1)
            NuMatrice(Indice, 2) = VeMatrice(Indice, 2)
        Next Indice

        If NumeroNuovo >= NumeroVecchio Then
            For Indice = NumeroVecchio To NumeroNuovo - 1
                NuMatrice(Indice, 1) = 1
                NuMatrice(Indice, 2) = 1
            Next Indice
        End If
    End Sub
    ''' <summary>
    ''' Copies columns 1 and 2 of rows 0 to the smaller count minus one into a fresh NuMatrice;
    ''' added rows stay 0.
    ''' </summary>
    Public Sub RidimIntMatrice2(ByVal NumeroVecchio As Integer, ByVal NumeroNuovo As Integer, ByRef VeMatrice(,) As Integer, ByRef NuMatrice(,) As Integer)
        Dim NrElementi1, indax As Integer
        NrElementi1 = NumeroVecchio - 1

        If NumeroNuovo < NumeroVecchio Then
            NrElementi1 = NumeroNuovo - 1
        End If

        ReDim NuMatrice(NumeroNuovo, 3)
        For indax = 0 To NrElementi1
            NuMatrice(indax, 1) = VeMatrice(indax, 1)
            NuMatrice(indax, 2) = VeMatrice(indax, 2)
        Next

    End Sub

    ''' <summary>
    ''' Integer resize used for the per-column and per-element arrays. Item 1 is copied even when
    ''' the old size is 1, and index 0 is never copied, so it reads 0 afterwards. Example: sizes 3
    ''' to 4 copy items 1 and 2 into an array with upper bound 4.
    ''' </summary>
    Public Sub RiDimIntVettore(ByVal NumeroVecchio As Integer, ByVal NumeroNuovo As Integer, ByVal VettoreOld() As Integer, ByRef VettoreNew() As Integer)

        Dim NrElementi1, indax As Integer
        If NumeroVecchio = 0 Then ReDim VettoreOld(2)
        NrElementi1 = NumeroVecchio - 1
        If NrElementi1 = 0 Then NrElementi1 = 1

        If NumeroNuovo < NumeroVecchio Then
            NrElementi1 = NumeroNuovo - 1
        End If
        ReDim VettoreNew(NumeroNuovo)
        For indax = 1 To NrElementi1
            VettoreNew(indax) = VettoreOld(indax)
        Next

    End Sub
    ''' <summary>
    ''' Moves the mid-side points of the elements that use point punto back onto their sides. A
    ''' first pass treats type 1 and type 3 elements by their own layouts. A second pass, over every
    ''' element using punto at a corner, sets the two mid-side points beside that corner to the
    ''' midpoints of the sides meeting there. That pass runs last, so its values stand where both
    ''' passes touch a node.
    ''' </summary>
    Public Sub RiquadraElem(ByVal punto)
        Dim jo As Integer, linK As Integer
        Dim Ptoi As Integer
        ' These local Single values hide the NuovaX and NuovaY arrays that Rinumeratutto uses.
        Dim NuovaX As Single, NuovaY As Single
        ' PtoSegnato is recreated, so afterwards only punto is marked -1, and only when the first
        ' pass moves something.
        ReDim PtoSegnato(NrPunti + 1)
        For Ptoi = 1 To NrElem
            linK = 0
            If TipoEl(Ptoi) = 0 Then GoTo EvitelElemento

            For jo = 1 To 8
                If ELEM(Ptoi, jo) = punto Then GoTo cambial
            Next jo
            GoTo EvitelElemento
cambial:    linK = -1
            ' For a type 1 element the jo = 1, 3 and 5 blocks all run, whichever slot held punto.
            ' Node 2 goes to the middle of 1-3 and node 4 to the middle of 3-5. Nodes 8, 7 and 6
            ' go a quarter, half and three quarters of the way from node 1 to node 5: node 1 at
            ' (0, 0) and node 5 at (4, 2) give (1, 0.5), (2, 1) and (3, 1.5).
            If TipoEl(Ptoi) = 1 Then
                For jo = 1 To 8
                    If jo = 1 Then
                        PtoSegnato(punto) = -1
                        NuovaX = (XP(ELEM(Ptoi, 1)) + XP(ELEM(Ptoi, 3))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 1)) + YP(ELEM(Ptoi, 3))) / 2
                        XP(ELEM(Ptoi, 2)) = NuovaX
                        YP(ELEM(Ptoi, 2)) = NuovaY

                        NuovaX = XP(ELEM(Ptoi, 1)) + (XP(ELEM(Ptoi, 5)) - XP(ELEM(Ptoi, 1))) * 0.75
                        NuovaY = YP(ELEM(Ptoi, 1)) + (YP(ELEM(Ptoi, 5)) - YP(ELEM(Ptoi, 1))) * 0.75
                        XP(ELEM(Ptoi, 6)) = NuovaX
                        YP(ELEM(Ptoi, 6)) = NuovaY

                        NuovaX = XP(ELEM(Ptoi, 1)) + (XP(ELEM(Ptoi, 5)) - XP(ELEM(Ptoi, 1))) * 0.5
                        NuovaY = YP(ELEM(Ptoi, 1)) + (YP(ELEM(Ptoi, 5)) - YP(ELEM(Ptoi, 1))) * 0.5
                        XP(ELEM(Ptoi, 7)) = NuovaX
                        YP(ELEM(Ptoi, 7)) = NuovaY

                        NuovaX = XP(ELEM(Ptoi, 1)) + (XP(ELEM(Ptoi, 5)) - XP(ELEM(Ptoi, 1))) * 0.25
                        NuovaY = YP(ELEM(Ptoi, 1)) + (YP(ELEM(Ptoi, 5)) - YP(ELEM(Ptoi, 1))) * 0.25
                        XP(ELEM(Ptoi, 8)) = NuovaX
                        YP(ELEM(Ptoi, 8)) = NuovaY

                    End If

                    If jo = 3 Then
                        PtoSegnato(punto) = -1
                        NuovaX = (XP(ELEM(Ptoi, 1)) + XP(ELEM(Ptoi, 3))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 1)) + YP(ELEM(Ptoi, 3))) / 2
                        XP(ELEM(Ptoi, 2)) = NuovaX
                        YP(ELEM(Ptoi, 2)) = NuovaY
                        NuovaX = (XP(ELEM(Ptoi, 3)) + XP(ELEM(Ptoi, 5))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 3)) + YP(ELEM(Ptoi, 5))) / 2
                        XP(ELEM(Ptoi, 4)) = NuovaX
                        YP(ELEM(Ptoi, 4)) = NuovaY
                    End If

                    If jo = 5 Then
                        PtoSegnato(punto) = -1
                        NuovaX = (XP(ELEM(Ptoi, 3)) + XP(ELEM(Ptoi, 5))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 3)) + YP(ELEM(Ptoi, 5))) / 2
                        XP(ELEM(Ptoi, 4)) = NuovaX
                        YP(ELEM(Ptoi, 4)) = NuovaY

                        NuovaX = XP(ELEM(Ptoi, 1)) + (XP(ELEM(Ptoi, 5)) - XP(ELEM(Ptoi, 1))) * 0.75
                        NuovaY = YP(ELEM(Ptoi, 1)) + (YP(ELEM(Ptoi, 5)) - YP(ELEM(Ptoi, 1))) * 0.75
                        XP(ELEM(Ptoi, 6)) = NuovaX
                        YP(ELEM(Ptoi, 6)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 1)) + (XP(ELEM(Ptoi, 5)) - XP(ELEM(Ptoi, 1))) * 0.5
                        NuovaY = YP(ELEM(Ptoi, 1)) + (YP(ELEM(Ptoi, 5)) - YP(ELEM(Ptoi, 1))) * 0.5
                        XP(ELEM(Ptoi, 7)) = NuovaX
                        YP(ELEM(Ptoi, 7)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 1)) + (XP(ELEM(Ptoi, 5)) - XP(ELEM(Ptoi, 1))) * 0.25
                        NuovaY = YP(ELEM(Ptoi, 1)) + (YP(ELEM(Ptoi, 5)) - YP(ELEM(Ptoi, 1))) * 0.25
                        XP(ELEM(Ptoi, 8)) = NuovaX
                        YP(ELEM(Ptoi, 8)) = NuovaY

                    End If
                Next jo
            End If
            NrElem = NrElem
            ' For type 3 only the slot holding punto acts. Nodes 2, 1 and 8 lie a quarter, half
            ' and three quarters along 3-7; the y form Y3 - (Y3 - Y7)*f gives the same point as Y3
            ' + (Y7 - Y3)*f.
            If TipoEl(Ptoi) = 3 Then
                For jo = 1 To 8
                    If ELEM(Ptoi, jo) <> punto Then GoTo EvitelElTriangolo
                    If jo = 3 Then
                        PtoSegnato(punto) = -1
                        NuovaX = (XP(ELEM(Ptoi, 3)) + XP(ELEM(Ptoi, 5))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 3)) + YP(ELEM(Ptoi, 5))) / 2
                        XP(ELEM(Ptoi, 4)) = NuovaX
                        YP(ELEM(Ptoi, 4)) = NuovaY

                        NuovaX = XP(ELEM(Ptoi, 3)) + (XP(ELEM(Ptoi, 7)) - XP(ELEM(Ptoi, 3))) * 0.25
                        NuovaY = YP(ELEM(Ptoi, 3)) - (YP(ELEM(Ptoi, 3)) - YP(ELEM(Ptoi, 7))) * 0.25
                        XP(ELEM(Ptoi, 2)) = NuovaX
                        YP(ELEM(Ptoi, 2)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 3)) + (XP(ELEM(Ptoi, 7)) - XP(ELEM(Ptoi, 3))) * 0.5
                        NuovaY = YP(ELEM(Ptoi, 3)) - (YP(ELEM(Ptoi, 3)) - YP(ELEM(Ptoi, 7))) * 0.5
                        XP(ELEM(Ptoi, 1)) = NuovaX
                        YP(ELEM(Ptoi, 1)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 3)) + (XP(ELEM(Ptoi, 7)) - XP(ELEM(Ptoi, 3))) * 0.75
                        NuovaY = YP(ELEM(Ptoi, 3)) - (YP(ELEM(Ptoi, 3)) - YP(ELEM(Ptoi, 7))) * 0.75
                        XP(ELEM(Ptoi, 8)) = NuovaX
                        YP(ELEM(Ptoi, 8)) = NuovaY
                    End If

                    If jo = 5 Then
                        PtoSegnato(punto) = -1
                        NuovaX = (XP(ELEM(Ptoi, 3)) + XP(ELEM(Ptoi, 5))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 3)) + YP(ELEM(Ptoi, 5))) / 2
                        XP(ELEM(Ptoi, 4)) = NuovaX
                        YP(ELEM(Ptoi, 4)) = NuovaY
                        NuovaX = (XP(ELEM(Ptoi, 5)) + XP(ELEM(Ptoi, 7))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 5)) + YP(ELEM(Ptoi, 7))) / 2
                        XP(ELEM(Ptoi, 6)) = NuovaX
                        YP(ELEM(Ptoi, 6)) = NuovaY
                    End If
                    If jo = 7 Then
                        PtoSegnato(punto) = -1
                        NuovaX = (XP(ELEM(Ptoi, 5)) + XP(ELEM(Ptoi, 7))) / 2
                        NuovaY = (YP(ELEM(Ptoi, 5)) + YP(ELEM(Ptoi, 7))) / 2
                        XP(ELEM(Ptoi, 6)) = NuovaX
                        YP(ELEM(Ptoi, 6)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 3)) + (XP(ELEM(Ptoi, 7)) - XP(ELEM(Ptoi, 3))) * 0.25
                        NuovaY = YP(ELEM(Ptoi, 3)) - (YP(ELEM(Ptoi, 3)) - YP(ELEM(Ptoi, 7))) * 0.25
                        XP(ELEM(Ptoi, 2)) = NuovaX
                        YP(ELEM(Ptoi, 2)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 3)) + (XP(ELEM(Ptoi, 7)) - XP(ELEM(Ptoi, 3))) * 0.5
                        NuovaY = YP(ELEM(Ptoi, 3)) - (YP(ELEM(Ptoi, 3)) - YP(ELEM(Ptoi, 7))) * 0.5
                        XP(ELEM(Ptoi, 1)) = NuovaX
                        YP(ELEM(Ptoi, 1)) = NuovaY
                        NuovaX = XP(ELEM(Ptoi, 3)) + (XP(ELEM(Ptoi, 7)) - XP(ELEM(Ptoi, 3))) * 0.75
                        NuovaY = YP(ELEM(Ptoi, 3)) - (YP(ELEM(Ptoi, 3)) - YP(ELEM(Ptoi, 7))) * 0.75
                        XP(ELEM(Ptoi, 8)) = NuovaX
                        YP(ELEM(Ptoi, 8)) = NuovaY

                    End If

EvitelElTriangolo:
                Next jo
            End If

EvitelElemento:
        Next Ptoi
        ' Only the first slot holding punto counts; if that is a mid-side slot, nothing moves.
        For Ptoi = 1 To NrElem
            For jo = 1 To 8
                If ELEM(Ptoi, jo) = punto Then GoTo EcAltroEle
            Next jo
            GoTo EvitelEl
EcAltroEle:
            PuntoEvidente = 0
            If jo = 1 Then
                NuovaX = (XP(ELEM(Ptoi, 1)) + XP(ELEM(Ptoi, 3))) / 2
                NuovaY = (YP(ELEM(Ptoi, 1)) + YP(ELEM(Ptoi, 3))) / 2
                XP(ELEM(Ptoi, 2)) = NuovaX
                YP(ELEM(Ptoi, 2)) = NuovaY
                NuovaX = (XP(ELEM(Ptoi, 1)) + XP(ELEM(Ptoi, 7))) / 2
                NuovaY = (YP(ELEM(Ptoi, 1)) + YP(ELEM(Ptoi, 7))) / 2
                XP(ELEM(Ptoi, 8)) = NuovaX
                YP(ELEM(Ptoi, 8)) = NuovaY

            End If
            If jo = 3 Then
                NuovaX = (XP(ELEM(Ptoi, 1)) + XP(ELEM(Ptoi, 3))) / 2
                NuovaY = (YP(ELEM(Ptoi, 1)) + YP(ELEM(Ptoi, 3))) / 2
                XP(ELEM(Ptoi, 2)) = NuovaX
                YP(ELEM(Ptoi, 2)) = NuovaY
                NuovaX = (XP(ELEM(Ptoi, 3)) + XP(ELEM(Ptoi, 5))) / 2
                NuovaY = (YP(ELEM(Ptoi, 3)) + YP(ELEM(Ptoi, 5))) / 2
                XP(ELEM(Ptoi, 4)) = NuovaX
                YP(ELEM(Ptoi, 4)) = NuovaY

            End If
            If jo = 5 Then
                NuovaX = (XP(ELEM(Ptoi, 3)) + XP(ELEM(Ptoi, 5))) / 2
                NuovaY = (YP(ELEM(Ptoi, 3)) + YP(ELEM(Ptoi, 5))) / 2
                XP(ELEM(Ptoi, 4)) = NuovaX
                YP(ELEM(Ptoi, 4)) = NuovaY
                NuovaX = (XP(ELEM(Ptoi, 5)) + XP(ELEM(Ptoi, 7))) / 2
                NuovaY = (YP(ELEM(Ptoi, 5)) + YP(ELEM(Ptoi, 7))) / 2
                XP(ELEM(Ptoi, 6)) = NuovaX
                YP(ELEM(Ptoi, 6)) = NuovaY
            End If
            If jo = 7 Then
                NuovaX = (XP(ELEM(Ptoi, 5)) + XP(ELEM(Ptoi, 7))) / 2
                NuovaY = (YP(ELEM(Ptoi, 5)) + YP(ELEM(Ptoi, 7))) / 2
                XP(ELEM(Ptoi, 6)) = NuovaX
                YP(ELEM(Ptoi, 6)) = NuovaY
                NuovaX = (XP(ELEM(Ptoi, 1)) + XP(ELEM(Ptoi, 7))) / 2
                NuovaY = (YP(ELEM(Ptoi, 1)) + YP(ELEM(Ptoi, 7))) / 2
                XP(ELEM(Ptoi, 8)) = NuovaX
                YP(ELEM(Ptoi, 8)) = NuovaY

            End If
EvitelEl:
        Next Ptoi
    End Sub
    ''' <summary>
    ''' Applies the new numbering. For each new element position it finds the old element through
    ''' CORRISPONDENZE and moves that element's restraint flags and coordinates from old point
    ''' numbers to the new ones in NewElem. It then replaces ELEM with NewElem and reorders the
    ''' per-element arrays. ELEM must still hold the old rows while flags and coordinates move, so
    ''' it is overwritten only after those passes.
    ''' </summary>
    Public Sub Rinumeratutto()
        Dim MaxNrElem As Integer
        Dim MaxNrPunti As Integer
        Dim ElNr As Integer
        Dim i8 As Integer
        Dim Tipoo() As Integer, Liberta1(,) As Integer
        Dim TipooS() As Single
        Dim Punto0 As Integer, El0 As Integer, NuovoPtoN As Integer, NewPto As Integer
        Dim ELEMNA As Integer
        Dim XPA As Single, YPA As Single

        ' Scratch arrays are sized to the larger of the old and new counts so that either
        ' numbering fits.
        MaxNrElem = NrElem
        If OldNrElem > MaxNrElem Then MaxNrElem = OldNrElem
        ReDim Tipoo(MaxNrElem + 1)
        ReDim TipooS(MaxNrElem + 1)
        MaxNrPunti = NrPunti
        If OldNrPunti > MaxNrPunti Then MaxNrPunti = OldNrPunti
        ReDim Liberta1(MaxNrPunti + 1, 3)

        For El0 = 1 To NrElem
            ElNr = CORRISPONDENZE(El0)
            For i8 = 1 To 8
                Punto0 = ELEM(ElNr, i8)
                NewPto = NewElem(El0, i8)

                ' A point shared by several elements is written once per use, and the last write
                ' stands.
                Liberta1(NewPto, 1) = LIBERTA(Punto0, 1)
                Liberta1(NewPto, 2) = LIBERTA(Punto0, 2)

            Next i8
        Next El0
        ' LIBERTA is rebuilt on the new count, so a number no NewElem row gives reads 0, that is
        ' restrained, in both columns.
        ReDim LIBERTA(NrPunti + 1, 3)

        For NuovoPtoN = 1 To NrPunti

            LIBERTA(NuovoPtoN, 1) = Liberta1(NuovoPtoN, 1)
            LIBERTA(NuovoPtoN, 2) = Liberta1(NuovoPtoN, 2)

        Next NuovoPtoN

        ReDim Liberta1(NrElem + 1, 9)

        ReDim NuovaX(NrPunti + 1)
        ReDim NuovaY(NrPunti + 1)

        For ELEMNA = 1 To NrElem
            For i8 = 1 To 8
                ElNr = CORRISPONDENZE(ELEMNA)
                Punto0 = ELEM(ElNr, i8)
                NewPto = NewElem(ELEMNA, i8)

                XPA = XP(Punto0)
                NuovaX(NewPto) = XPA
                YPA = YP(Punto0)
                NuovaY(NewPto) = YPA

            Next i8
            NrPunti = NrPunti
        Next ELEMNA

        NrPunti = NrPunti
        ' XP and YP are recreated and refilled only for numbers that appear in NewElem; any other
        ' number is left at 0.
        ReDim XP(NrPunti + 1)
        ReDim YP(NrPunti + 1)


        For ELEMNA = 1 To NrElem

            For i8 = 1 To 8
                XP(NewElem(ELEMNA, i8)) = NuovaX(NewElem(ELEMNA, i8))
                YP(NewElem(ELEMNA, i8)) = NuovaY(NewElem(ELEMNA, i8))

            Next i8
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            For i8 = 1 To 8
                ElNr = CORRISPONDENZE(ELEMNA)
                Liberta1(ELEMNA, i8) = ELEM(ElNr, i8)
            Next i8
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            For i8 = 1 To 8
                ELEM(ELEMNA, i8) = NewElem(ELEMNA, i8)
            Next i8
        Next ELEMNA

        ' Each per-element array is permuted through a scratch copy, so new item i is old item
        ' CORRISPONDENZE(i). Copying in place would read items already overwritten: with
        ' CORRISPONDENZE 3, 1, 2, the second item would receive old item 3 again.
        For ELEMNA = 1 To NrElem
            Tipoo(ELEMNA) = TipoEl(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            TipoEl(ELEMNA) = Tipoo(ELEMNA)
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            Tipoo(ELEMNA) = MatElem(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            MatElem(ELEMNA) = Tipoo(ELEMNA)
        Next ELEMNA
        For ELEMNA = 1 To NrElem
            TipooS(ELEMNA) = Sovracc1H(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            Sovracc1H(ELEMNA) = TipooS(ELEMNA)
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            TipooS(ELEMNA) = Sovracc2H(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            Sovracc2H(ELEMNA) = TipooS(ELEMNA)
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            TipooS(ELEMNA) = Sovracc1V(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            Sovracc1V(ELEMNA) = TipooS(ELEMNA)
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            TipooS(ELEMNA) = Sovracc2V(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            Sovracc2V(ELEMNA) = TipooS(ELEMNA)
        Next ELEMNA
        For ELEMNA = 1 To NrElem
            Tipoo(ELEMNA) = ElSegnato(CORRISPONDENZE(ELEMNA))
        Next ELEMNA

        For ELEMNA = 1 To NrElem
            ElSegnato(ELEMNA) = Tipoo(ELEMNA)
        Next ELEMNA
        NrPunti = NrPunti
    End Sub

    ''' <summary>
    ''' Fills STEERING from ELEM and LIBERTA. Each free direction gets an equation number from two
    ''' per point up to that point, minus the restrained directions among points 1 to that point;
    ''' restrained directions get 0. The count rescans points 1 to the node's number for every node,
    ''' so the work grows with elements times the largest point number.
    ''' </summary>
    Public Sub SloGe1()

        Dim kkk As Integer
        Dim Ii1 As Integer
        Dim iii As Integer
        Dim C0 As Integer, C1 As Integer

        ReDim STEERING(NrElem + 1, 17)
        For Ii1 = 1 To NrElem
            For iii = 1 To 8
                kkk = ELEM(Ii1, iii)
                C0 = 0
                ' C0 counts restrained directions among points 1 to kkk, kkk included. Example:
                ' point 1 restrained in both directions and point 3 free give point 3 equations 6
                ' - 2 - 1 = 3 and 4.
                For C1 = 1 To kkk
                    If LIBERTA(C1, 1) = 0 Then
                        C0 = C0 + 1
                    End If
                    If LIBERTA(C1, 2) = 0 Then
                        C0 = C0 + 1
                    End If
                Next C1
                STEERING(Ii1, 2 * iii - 1) = 2 * kkk - C0 - 1
                STEERING(Ii1, 2 * iii) = 2 * kkk - C0
                ' The x equation comes before kkk's own y, so a y restraint on kkk must not lower it.
                ' Example: node 1 free and node 2 restrained in y only give node 2 x equation 3.
                If LIBERTA(kkk, 2) = 0 Then STEERING(Ii1, 2 * iii - 1) = 2 * kkk - C0
                ' A restrained direction gets 0 last, overriding the numbers set above.
                If LIBERTA(kkk, 1) = 0 Then STEERING(Ii1, 2 * iii - 1) = 0
                If LIBERTA(kkk, 2) = 0 Then STEERING(Ii1, 2 * iii) = 0
            Next iii
        Next Ii1

    End Sub
    Public Sub Slogeo2010(ByVal Elemento, ByRef Coord(,), ByRef G())
        ' Riporta le coordinate degli 8 punti dell'elemento richiesto e
        ' i numeri d'equazione (16) presi dalla matrice STEERING
        Dim i As Integer, R As Integer, t As Integer

        ' STEERING must already have been built by SloGe1 for the current ELEM. Coord needs rows 1
        ' to 8 and columns 1 and 2. G needs items 1 to 16, where G(2r-1) and G(2r) are node r's x
        ' and y equations.
        For i = 1 To 16
            G(i) = 0
        Next i
        For R = 1 To 8
            Coord(R, 1) = XP(ELEM(Elemento, R))
            Coord(R, 2) = YP(ELEM(Elemento, R))
        Next R
        For t = 1 To 16
            G(t) = STEERING(Elemento, t)
        Next t
    End Sub

    ''' <summary>
    ''' Removes element Numero by shifting every later row of ELEM and the per-element arrays down
    ''' one; NrElem is left for the caller to lower. The last row keeps its old values. Example:
    ''' with 5 elements, removing 2 moves rows 3, 4 and 5 to 2, 3 and 4, while removing element 5
    ''' moves nothing.
    ''' </summary>
    Public Sub TogliElemento(ByVal Numero)
        Dim jo As Integer
        Dim El As Object
        For El = Numero To NrElem - 1
            TipoEl(El) = TipoEl(El + 1)
            Sovracc1H(El) = Sovracc1H(El + 1)
            Sovracc2H(El) = Sovracc2H(El + 1)
            Sovracc1V(El) = Sovracc1V(El + 1)
            Sovracc2V(El) = Sovracc2V(El + 1)
            MatElem(El) = MatElem(El + 1)
            ElSegnato(El) = ElSegnato(El + 1)
            Sovracc1V(El) = Sovracc1V(El + 1)
            Sovracc2V(El) = Sovracc2V(El + 1)
            Sovracc1H(El) = Sovracc1H(El + 1)
            Sovracc2H(El) = Sovracc2H(El + 1)

            For jo = 1 To 8
                ELEM(El, jo) = ELEM(El + 1, jo)
            Next jo

        Next El
    End Sub
    Public Sub TogliPtiInutili()

        Dim Ptoi As Integer, cont As Integer, NewPtoi As Integer, NewElemen As Integer, jo As Integer

        cont = 0
        ' The first pass counts every point number, from NrPunti down to 1, that no element uses,
        ' then lowers NrPunti by that count.
        For Ptoi = NrPunti To 1 Step -1
            For NewElemen = 1 To NrElem
                For jo = 1 To 8
                    If ELEM(NewElemen, jo) = Ptoi Then GoTo AllVia
                Next jo
            Next NewElemen
            cont = cont + 1
AllVia:
        Next Ptoi
        NrPunti = NrPunti - cont
        cont = 0
        ' The second pass sends each unused number left in the lowered range to RiduciPunti and
        ' lowers NrPunti once more for each.
        For NewPtoi = 1 To NrPunti
            For NewElemen = 1 To NrElem
                For jo = 1 To 8
                    If ELEM(NewElemen, jo) = NewPtoi Then GoTo Prossimo
                Next jo
            Next NewElemen
            RiduciPunti(NewPtoi)
            cont = cont + 1
Prossimo:

        Next NewPtoi
        NrPunti = NrPunti - cont
    End Sub
    ''' <summary>
    ''' Starting from the last element, it moves to an element whose node 7 equals the current node
    ''' 1 for as long as some element matches. It then does the same with node 3. It returns the
    ''' element reached and its node 1. Within a pass, later matches replace earlier ones, and the
    ''' check loop starts another pass while any match remains.
    ''' </summary>
    Public Sub VerificaPunti(ByRef PUNTO0, ByRef ELEMENTO0)
        Dim NewElemen As Integer
        Dim NewElemen1 As Integer
        Dim NewElemenaux As Integer

        NewElemenaux = NrElem
StartVerificaPunti:
        For NewElemen1 = 1 To NrElem
            If ELEM(NewElemen1, 7) = ELEM(NewElemenaux, 1) Then NewElemenaux = NewElemen1
        Next NewElemen1
        For NewElemen = 1 To NrElem
            If ELEM(NewElemen, 7) = ELEM(NewElemenaux, 1) Then
                GoTo StartVerificaPunti
            End If
        Next NewElemen
StartVerificaPunti1:
        For NewElemen1 = 1 To NrElem
            If ELEM(NewElemen1, 3) = ELEM(NewElemenaux, 1) Then
                NewElemenaux = NewElemen1
            End If
        Next NewElemen1
        For NewElemen = 1 To NrElem
            If ELEM(NewElemen, 3) = ELEM(NewElemenaux, 1) Then
                GoTo StartVerificaPunti1
            End If
        Next NewElemen
        PUNTO0 = ELEM(NewElemenaux, 1)
        ELEMENTO0 = NewElemenaux
    End Sub
End Module
