''' <summary>
''' Cleans and renumbers a mesh of eight-slot elements before analysis. RoutinePrepara repeatedly
''' removes elements that have an empty vertex slot, elements whose odd slots 1, 3, 5 and 7 all
''' match another element's, and elements with no neighbour in any of the four directions. It then
''' walks the mesh into columns, growing the per-column arrays as columns are found, and builds
''' ANTICorrispondenze as the inverse of CORRISPONDENZE. Next it has each column numbered into
''' NewElem, takes the largest new number as the point count, drops coordinates of points that no
''' element still uses, and writes the output files. OrganizzaPuntiAltraColonna2 numbers one column
''' after the first in four passes, and it reads rows of column Col-1, so that column must already
''' be numbered. It reads CORRISPONDENZE as NewElem row to mesh element and ANTICorrispondenze as
''' the reverse.
''' </summary>
Module ModuloLavoro
    Public Sub RoutinePrepara()

        Dim NrElTolti As Integer
        Dim n1 As Integer, n2 As Integer
        Dim Cnt1 As Integer
        Dim Cnt2 As Integer
        Dim Cnt3 As Integer
        Dim Cnt4 As Integer
        Dim CntVertice As Integer
        Dim CntVerticeDisp As Integer
        Dim CntElementi As Integer
        Dim CntVerticeEl As Integer
        Dim PuntoCercato As Integer
        Dim CntColonne As Integer
        Dim CntElementiColonna As Integer
        Dim ElementoAdiacente As Integer
        Dim ElementoInferiore As Integer
        Dim ElSupSinistro As Integer
        Dim TipoElementoSuccessivo As Integer
        Dim ElementoSuccessivoADestraLungoLaColonna As Integer
        Dim ElementoSospesoInferiore As Integer

        ' The system gets two equations per point, so 10 points give NrEquaz = 20. This uses the
        ' point count as it stands before any cleanup.
        NrEquaz = (NrPunti * 2)

        ' Marks the model as ready and enables the Run FEA menu item before the cleanup starts, so
        ' the menu state does not depend on how the rest of the routine goes.
        CalcoloPronto = "SI"

        FEAInput.RunFEAToolStripMenuItem.Enabled = True

        AnnullaOpzioni()

        ' Dispose follows the .NET convention and releases the zoom surface, so that object cannot
        ' be drawn on again until it is created anew.
        PianoVirtualeZoom.Dispose()

        ' The element-indexed arrays get one spare slot past NrElem, so 1-based indexes up to
        ' NrElem+1 are valid.
        ReDim CORRISPONDENZE(NrElem + 1)

        ' NewElem keeps eight renumbered point numbers per element row, in columns 1 to 8, the
        ' same slot layout as ELEM.
        ReDim NewElem(NrElem + 1, 8)

        ReDim NuovaX(NrPunti + 1)
        ReDim NuovaY(NrPunti + 1)
        ReDim ElSegnato(NrElem + 1)

        ' Per-column arrays start with room for two columns. RiDimIntVettore enlarges them each
        ' time the walk reaches a new column.
        ReDim NrSpezzatiLocali(2)
        ReDim NRElementiColonna(2)
        ReDim FirstElem(2)
        ReDim LastElem(2)
        ReDim OffsRigheSup(2)
        ReDim OffsRigheInf(2)
        ReDim NewElem(NrElem + 1, 8)
        ReDim OldFirstElem(1)

        ' The counts from before cleanup are kept here, because NrElem and NrPunti are reduced in
        ' place below.
        OldNrPunti = NrPunti
        OldNrElem = NrElem

        '***COMINCIA DAL TOGLIERE EVENTUALI ELEMENTI A VUOTO
        NrElTolti = 0

3003:   n1 = 0
        ' Cnt4 counts removals in the current sweep. A nonzero count sends control back to 3003,
        ' which restarts from element 1, so this pass ends only after a complete sweep that
        ' removes nothing.
        Cnt4 = 0


3001:
        n1 = n1 + 1
        If n1 <= NrElem Then
            For CntVertice = 1 To 8
                ' A zero in any of the eight slots marks the element as incomplete. After the
                ' removal the scan resumes at the following index, and the full restart catches
                ' anything the removal moved past.
                If ELEM(n1, CntVertice) = 0 Then
                    TogliElemento(n1)
                    NrElTolti = NrElTolti + 1
                    Cnt4 = Cnt4 + 1
                    NrElem = NrElem - 1
                    GoTo 3001
                End If
            Next
            GoTo 3001
        Else
            If Cnt4 <> 0 Then
                GoTo 3003
            End If
        End If

        '*****COMINCIA DAL TOGLIERE GLI ELEMENTI SOVRAPPOSTI

3006:
        ' Overlap pass. In VB a For loop fixes its upper bound on entry, so both loops below run
        ' over the NrElem that held before any overlap removal. The count is lowered only once
        ' afterwards.
        NrElTolti = 0
        NrElTolti = 0

        For Cnt1 = 1 To NrElem

            ElementoSospesoInferiore = 0

            For n2 = 1 To NrElem

                ' An element is never compared with itself, and partners marked -1 in ElSegnato
                ' are skipped.
                If Cnt1 <> n2 AndAlso ElSegnato(n2) <> -1 Then
                    n1 = 0

                    ' Only the odd slots 1, 3, 5 and 7 are compared. n1 counts how many of these
                    ' four positions hold the same point number.
                    For CntVerticeDisp = 1 To 7 Step 2

                        If ELEM(Cnt1, CntVerticeDisp) = ELEM(n2, CntVerticeDisp) Then
                            n1 = n1 + 1
                        End If
                    Next

                    ' Four matches mean the pair shares every compared slot. For example, if
                    ' elements 3 and 7 match, n2 = 7 > Cnt1 = 3, so element 7, the higher index,
                    ' is removed and element 3 stays.
                    If n1 = 4 Then

                        ElementoSospesoInferiore = Cnt1

                        If n2 > Cnt1 Then ElementoSospesoInferiore = n2

                        TogliElemento(ElementoSospesoInferiore)
                        NrElTolti = NrElTolti + 1

                        ' A removed index beyond NrElem - NrElTolti lies outside the range
                        ' still counted as live, so that removal is taken back out of the count.
                        If ElementoSospesoInferiore > (NrElem - NrElTolti) Then
                            NrElTolti = NrElTolti - 1
                        End If

                        ElementoSospesoInferiore = 0
                    End If
                End If
            Next
        Next

        ' The overlap removals are applied to the element count only after both loops have
        ' finished.
        NrElem = NrElem - NrElTolti


        'TOGLIE EVENTUALI ELEMENTI ISOLATI
        NrElTolti = 0
        n1 = 0

821:
        ' Label 821 scans for isolated elements. The neighbour lookups go left, up, right, then
        ' down, and each later one runs only when every earlier one returned 0, so an element is
        ' removed only when all four directions come back empty.
        n1 = n1 + 1
        If n1 > NrElem Then GoTo 822

        CercaElProxSx(n1, Cnt2)

        If Cnt2 = 0 Then
            CercaElProxSup(n1, Cnt2)

            If Cnt2 = 0 Then
                CercaElProxDx(n1, Cnt2)

                If Cnt2 = 0 Then
                    CercaElProxInf(n1, Cnt2)

                    If Cnt2 = 0 Then
                        GoTo 820
                    End If
                End If
            End If
        End If

        ' The element has at least one neighbour, so it stays and the scan moves on to the next
        ' index.
        GoTo 821

820:
        TogliElemento(n1)
        NrElem = NrElem - 1

        ' After an isolated element is removed, control goes back into the empty-slot sweep at
        ' 3001. From there the flow passes again through the overlap pass and restarts the
        ' isolated scan from n1 = 0, so all three cleanups run again on the reduced mesh.
        GoTo 3001

822:
        'PRENDI IL PRIMO ELEMENTO(CORRISPONDENZA TRA IL PUNTO E L'ELEMENTO)
        NrElem = NrElem - NrElTolti

        NrElTolti = 0


        XP(1) = XP(1)

        ' CercaPrimoEl returns in Cnt2 the element where the column walk begins, and that element
        ' becomes the start of column 1.
        CercaPrimoEl(Cnt2)

        FirstElem(1) = Cnt2

        CntElementiColonna = FirstElem(1)

        ' NrTotColonne and CntColonne both start at 1 and are raised together each time the walk
        ' opens a new column.
        NrTotColonne = 1

        CntColonne = 1

8205:
        ' n2 remembers the start element of the column handled last. Arriving at 8205 with a start
        ' element equal to n2 skips the whole walk and goes on to build the inverse map.
        If n2 <> CntElementiColonna Then
            n2 = CntElementiColonna

            ' Each per-column array is passed to RiDimIntVettore with sizes one and two past the
            ' current column, so the next column index has a slot before OrganizzaElementiColonna
            ' fills the current one.
            RiDimIntVettore(CntColonne + 1, CntColonne + 2, OldFirstElem, OldFirstElem)

            RiDimIntVettore(CntColonne + 1, CntColonne + 2, FirstElem, FirstElem)

            RiDimIntVettore(CntColonne + 1, CntColonne + 2, LastElem, LastElem)

            RiDimIntVettore(CntColonne + 1, CntColonne + 2, NRElementiColonna, NRElementiColonna)

            RiDimIntVettore(CntColonne + 1, CntColonne + 2, NrSpezzatiLocali, NrSpezzatiLocali)

            RiDimIntVettore(CntColonne + 1, CntColonne + 2, OffsRigheSup, OffsRigheSup)

            RiDimIntVettore(CntColonne + 1, CntColonne + 2, OffsRigheInf, OffsRigheInf)


            'LOCALMENTE PRENDI IL PRIMO ELEMENTO DELLA COLONNA

            OrganizzaElementiColonna(CntColonne, CntElementiColonna)

            ElementoAdiacente = CntElementiColonna

            'SE E' un elemento di tipo 2(solo 2 punti) o elemento di tipo 4
            '(4 e 6 punti) SALTA D'ELEMENTO SU FINO A TROVARNE UNO CHE NON SIA DI TIPO 2 O 4


            If (TipoEl(ElementoAdiacente) = 2 Or TipoEl(ElementoAdiacente) = 4) Then

                ' A start element of type 2 or 4 makes the walk climb through upper neighbours
                ' until none is left, so the downward walk starts from the top of the column.
                Do
                    CercaElProxSup(ElementoAdiacente, ElSupSinistro)

                    If ElSupSinistro <> 0 Then

                        ElementoAdiacente = ElSupSinistro

                    End If

                Loop Until ElSupSinistro = 0

            End If

            'Fa' il giro in giu', destra, sinistra su ogni elemento

            CntElementiColonna = ElementoAdiacente

            ' The element count recorded for this column limits how many downward steps the walk
            ' takes.
            For Cnt1 = 1 To NRElementiColonna(CntColonne)


                CercaElProxInf(ElementoAdiacente, ElementoInferiore)

                TipoElementoSuccessivo = TipoEl(ElementoInferiore)

                ' A lower element of type 1 or 4 continues the same column. Any other type makes
                ' the walk look to the right for the start of the next column.
                If TipoElementoSuccessivo = 1 Or TipoElementoSuccessivo = 4 Then
                    ElementoAdiacente = ElementoInferiore

                Else

                    CercaElProxDx(ElementoInferiore, ElementoSuccessivoADestraLungoLaColonna)

                    If ElementoSuccessivoADestraLungoLaColonna <> 0 And TipoEl(ElementoInferiore) <> 1 And TipoEl(ElementoInferiore) <> 4 Then

                        If ElementoSuccessivoADestraLungoLaColonna = 0 And ElementoInferiore = 0 Then
                            Exit For
                        End If
                        'Ora bisogna passare a Colonne +1 e CntElementi -1

                        CntElementiColonna = ElementoSuccessivoADestraLungoLaColonna


                        ' A right neighbour was found. It becomes the start element at 8205, and
                        ' the column counters move forward by one.
                        NrTotColonne = NrTotColonne + 1


                        CntColonne = CntColonne + 1

                        GoTo 8205

                    Else

                        ' With no usable right neighbour below, the walk steps up one element and
                        ' tests that element's right neighbour instead. Types 2 and 3 do not
                        ' qualify as the start of a new column.
                        CercaElProxSup(ElementoAdiacente, ElSupSinistro)
                        ElementoAdiacente = ElSupSinistro
                        CercaElProxDx(ElSupSinistro, ElementoSuccessivoADestraLungoLaColonna)

                        If ElSupSinistro <> 0 And ElementoSuccessivoADestraLungoLaColonna = 0 Then
                        Else
                            If ElSupSinistro = 0 And ElementoSuccessivoADestraLungoLaColonna = 0 Then
                                Exit For
                            Else
                                If ElementoSuccessivoADestraLungoLaColonna <> 0 And TipoEl(ElementoSuccessivoADestraLungoLaColonna) <> 3 And TipoEl(ElementoSuccessivoADestraLungoLaColonna) <> 2 Then
                                    CntElementiColonna = ElementoSuccessivoADestraLungoLaColonna

                                    'Ora bisogna passare a Colonne +1 e CntElementi -1


                                    NrTotColonne = NrTotColonne + 1


                                    CntColonne = CntColonne + 1

                                    GoTo 8205

                                Else

                                    If ElementoSuccessivoADestraLungoLaColonna = 0 And ElementoInferiore = 0 Then
                                        Exit For
                                    Else

                                        If ElementoSuccessivoADestraLungoLaColonna <> 0 And TipoEl(ElementoInferiore) = 1 And TipoEl(ElementoInferiore) = 4 Then
                                            ElementoAdiacente = ElementoInferiore

                                            CercaElProxInf(ElementoAdiacente, ElementoInferiore)

                                            ElementoAdiacente = ElementoInferiore


                                        End If

                                        If Not (ElementoSuccessivoADestraLungoLaColonna = 0 And ElementoInferiore <> 0) Then

                                            GoTo 8205

                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
4:

                    ' Label 4 climbs again for as long as there is an upper element with no right
                    ' neighbour. It stops when it finds a right neighbour or reaches the top.
                    CercaElProxSup(ElementoAdiacente, ElSupSinistro)
                    ElementoAdiacente = ElSupSinistro
                    CercaElProxDx(ElSupSinistro, ElementoSuccessivoADestraLungoLaColonna)

                    If ElSupSinistro <> 0 And ElementoSuccessivoADestraLungoLaColonna = 0 Then
                        GoTo 4
                    Else
                        If ElSupSinistro = 0 And ElementoSuccessivoADestraLungoLaColonna = 0 Then

                        Else
                            If ElementoSuccessivoADestraLungoLaColonna <> 0 And TipoEl(ElementoSuccessivoADestraLungoLaColonna) <> 2 And TipoEl(ElementoSuccessivoADestraLungoLaColonna) <> 3 Then
                                CntElementiColonna = ElementoSuccessivoADestraLungoLaColonna

                                'Ora bisogna passare a Colonne +1 e CntElementi -1


                                NrTotColonne = NrTotColonne + 1


                                CntColonne = CntColonne + 1

                                GoTo 8205

                            End If
                        End If
                    End If

                    'caso elemento a destra
                    ElementoAdiacente = ElementoInferiore
                    ' The walk moves two levels down from the current element. A lower element
                    ' with no right neighbour sends it back to climb at label 4.
                    CercaElProxInf(ElementoAdiacente, ElementoInferiore)

                    ElementoAdiacente = ElementoInferiore
                    CercaElProxDx(ElementoInferiore, ElementoSuccessivoADestraLungoLaColonna)

                    If ElementoInferiore <> 0 And ElementoSuccessivoADestraLungoLaColonna = 0 Then
                        GoTo 4

                    Else
                        If ElementoSuccessivoADestraLungoLaColonna <> 0 And TipoEl(ElementoSuccessivoADestraLungoLaColonna) <> 2 And TipoEl(ElementoSuccessivoADestraLungoLaColonna) <> 3 Then
                            CntElementiColonna = ElementoSuccessivoADestraLungoLaColonna


                            'Ora bisogna passare a Colonne +1 e CntElementi -1

                            NrTotColonne = NrTotColonne + 1
                            CntColonne = CntColonne + 1

                            GoTo 8205
                        Else
                            If ElementoInferiore = 0 And ElementoSuccessivoADestraLungoLaColonna = 0 Then
                                Exit For
                            Else
                                GoTo 8205
                            End If
                        End If

                    End If
                End If
            Next
        End If


22:
        ' This builds the inverse map. For example, CORRISPONDENZE(3) = 7 gives
        ' ANTICorrispondenze(7) = 3, so an element number leads back to its NewElem row. Every
        ' value in CORRISPONDENZE(1..NrElem) must lie within 0..NrElem+1.
        ReDim ANTICorrispondenze(NrElem + 1)


        For Cnt1 = 1 To NrElem
            Cnt2 = CORRISPONDENZE(Cnt1)
            ANTICorrispondenze(Cnt2) = Cnt1
        Next

        CORRISPONDENZE(1) = CORRISPONDENZE(1)


        ' Column 1 has its own numbering routine. Columns 2 to NrCol are numbered next, in order,
        ' because each column reads the NewElem rows of the column before it.
        OrganizzaPuntiPrimaColonna()

        'classifica ogni colonna una dopo l'altra, cominciando dalla 2a,
        'classificando ogni elemento della colonna

        NrElem = NrElem

        For Cnt1 = 2 To NrCol

            OrganizzaPuntiAltraColonna(Cnt1)

        Next

        '*****************
        'CALCOLA IL VALORE DEL MAX PUNTO

        NrPunti = NrPunti

        Cnt2 = 0

        ' The largest number written anywhere in NewElem becomes the new point count. For example,
        ' if the highest entry is 57, then NrPunti = 57 before Rinumeratutto runs.
        For Cnt1 = 1 To NrElem

            For Cnt3 = 1 To 8
                If NewElem(Cnt1, Cnt3) > Cnt2 Then Cnt2 = NewElem(Cnt1, Cnt3)
            Next
        Next
        '*********************************************


        'RIDEFINENDO IL NUOVO NUMERO DI punti dopo questa ridefinizione
        NrPunti = Cnt2
        Rinumeratutto()
        '*************************************


        NrPunti = NrPunti

        XP(1) = XP(1)
        YP(1) = YP(1)

        Cnt2 = 0

        ' PuntoCercato counts down from NrPunti. Every time label 4444 is reached, the value drops
        ' by one.
        PuntoCercato = NrPunti + 1


4444:
        PuntoCercato = PuntoCercato - 1


        For CntElementi = 1 To NrElem
            For CntVerticeEl = 1 To 8

                ' A point that any ELEM slot still uses is kept, and the search moves straight to
                ' the next lower number.
                If ELEM(CntElementi, CntVerticeEl) = PuntoCercato Then GoTo 4444
            Next
        Next

        'STO CERCANDO I PUNTI CUI TOGLIERE LE COORDINATE
        If PuntoCercato <> 0 Then

            ' RiduciPunti receives only point numbers that no element slot holds. For example,
            ' with NrPunti = 5 and points 5 and 3 unused, it is called with 5 and then with 3,
            ' while 4, 2 and 1 are passed over.
            RiduciPunti(PuntoCercato)
        End If

        ' Because PuntoCercato is an integer, the loop continues while it is 2 or more. It ends
        ' after point 1 has been checked.
        If PuntoCercato > 1.5 Then
            GoTo 4444
        End If


        NrPunti = NrPunti - Cnt2


        CalcoloPronto = "SI"

        ' Files are written only after renumbering and point reduction have finished. The steering
        ' output is written both before and after the FEA output.
        SalvaFileLegame()

        Scrivi0FEMSteering()
        Scrivi0FEMFEA()

        Scrivi0FEMSteering()

    End Sub

    ''' <summary>
    ''' Col is the column being numbered. It reads rows of column Col-1, so Col must be at least 2
    ''' and the earlier column must already be numbered.
    ''' </summary>
    Public Sub OrganizzaPuntiAltraColonna2(ByVal Col)
        Dim ElConta As Integer
        Dim ColonnaAttuale As Integer = Col
        Dim ElementoSupDestro As Integer
        Dim NrElCol As Integer
        Dim ElementoSottoneiBuchi As Integer
        Dim j As Integer = 0
        Dim FalsoTipo0 As Integer
        Dim ElemSdxSup As Integer
        Dim counter As Integer
        Dim Cnt As Integer
        Dim Cntelem As Integer
        Dim ElSupSinistro As Integer
        Dim Incremento As Integer
        Dim ElSupDestro As Integer
        Dim PuntoSup1 As Single
        Dim PuntoSup2 As Integer
        Dim PuntoSup3 As Integer
        Dim PuntoSup4 As Integer
        Dim OldE As Integer
        Dim TipoElSup As Integer
        Dim TipoPuntoSx As Integer
        Dim TipoPuntoSup As Integer
        Dim NumeroPunto As Integer = 0
        Dim T As Integer
        Dim Cn1 As Integer

        counter = 0
        NrElCol = 0

        ' NrElCol is the total number of elements in all earlier columns. With columns of 4 and 3
        ' elements, numbering column 3 gives NrElCol = 7.
        For T = 1 To ColonnaAttuale - 1
            NrElCol = NrElCol + NRElementiColonna(T)
        Next

        'j e' il puntatore al primo elemento della colonna -1
        j = FirstElem(ColonnaAttuale) - 1

        'ELEMENTO RIFERITO ALL'ULTIMO PUNTO DELLA COLONNA PRECEDENTE
        NumeroPunto = NewElem(j, 8) + 1

        Cnt = 0
        ' The search starts from the mesh element in this column's first row. Its left neighbour,
        ' if it has one, is the link into the previous column.
        Cntelem = CORRISPONDENZE(FirstElem(ColonnaAttuale))
        'trova l'ultimo elemento della colonna precedente che contiene un
        'punto di questa colonna

        CercaElProxSx(Cntelem, OldE)

        If OldE <> 0 Then

            ' The loop climbs from the left neighbour through its upper neighbours. Cnt counts the
            ' steps, and NumeroPunto takes slot 7 of row FirstElem(Col-1)+Cnt-1. For example, two
            ' steps up read row FirstElem(Col-1)+1.
            Do
                CercaElProxSup(OldE, Cntelem)

                If Cntelem = 0 Then
                    Exit Do
                Else
                    Cnt = Cnt + 1
                    OldE = Cntelem
                    'NumeroPunto riferito all'ultimo punto della colonna precedente
                    NumeroPunto = NewElem(FirstElem(ColonnaAttuale - 1) + Cnt - 1, 7)

                End If
            Loop
        End If

        OldE = 0
        ColonnaAttuale = Col

        'PER NUMERARE INIZIA DA TUTTI GLI ELEMENTI A LATO DESTRO

35:
        ' Label 35 starts the first pass. For each row it assigns slots 3, 2 and 1, the side this
        ' column shares with the previous one.
        Incremento = 0
        TipoPuntoSup = 0
        PuntoSup2 = 0
        PuntoSup3 = 0
        j = j + 1
        Cn1 = CORRISPONDENZE(j)

        ' PuntoSup1 is the left neighbour, and PuntoSup2 to PuntoSup4 are the elements stacked
        ' above it. Each lookup runs only when the one before it found an element.
        CercaElProxSx(Cn1, PuntoSup1)

        If PuntoSup1 <> 0 Then CercaElProxSup(PuntoSup1, PuntoSup2)
        If PuntoSup2 <> 0 Then CercaElProxSup(PuntoSup2, PuntoSup3)
        If PuntoSup3 <> 0 Then CercaElProxSup(PuntoSup3, PuntoSup4)

        TipoPuntoSx = TipoEl(PuntoSup1)
        TipoPuntoSup = TipoEl(PuntoSup2)

        'Incremento relativo ai punti superiori in base al
        'tipo di elemento a lato sinistro
        If TipoPuntoSup = 0 Then Incremento = 0
        ' The increment is 3 only when the element above the left neighbour is of type 1 or 4. For
        ' example, NumeroPunto = 20 with increment 3 gives slots 3, 2, 1 = 20, 24, 25.
        If TipoPuntoSup = 1 Then Incremento = 3
        If TipoPuntoSup = 2 Then Incremento = 0
        If TipoPuntoSup = 3 Then Incremento = 0
        If TipoPuntoSup = 4 Then Incremento = 3

        ' Once j has passed this column's last row, the first pass ends and the sweep moves to
        ' label 53.
        If j > NrElCol + NRElementiColonna(ColonnaAttuale) Then GoTo 53

        ' Types up to 1, and type 4, receive slots 3, 2 and 1 here. Type 2 copies slot 1 from the
        ' row above, and type 3 receives only slot 3.
        If TipoEl(Cn1) <= 1.5 Or TipoEl(Cn1) = 4 Then


            NewElem(j, 3) = NumeroPunto
            NewElem(j, 2) = NumeroPunto + 1 + Incremento
            NewElem(j, 1) = NumeroPunto + 2 + Incremento

            ' A row with no left neighbour advances the counter by 2 and goes straight on to the
            ' next row.
            If PuntoSup1 = 0 Then
                NumeroPunto = NumeroPunto + 2
                GoTo 35
            End If


            ' A first row with a left neighbour and an element above that neighbour takes its
            ' three points from the neighbour's slots 5, 6 and 7, so the shared edge keeps the
            ' same numbers.
            If j = FirstElem(ColonnaAttuale) And PuntoSup1 <> 0 And PuntoSup2 <> 0 Then
                FalsoTipo0 = ANTICorrispondenze(PuntoSup1)

                NewElem(j, 3) = NewElem(FalsoTipo0, 5)
                NewElem(j, 2) = NewElem(FalsoTipo0, 6)
                NewElem(j, 1) = NewElem(FalsoTipo0, 7)
            End If

            'SE UN ELEMENTO TIPO 2 (2PUNTI E' SUPERIORE)
            If TipoEl(PuntoSup1) = 2 Then

                ' A type 2 left neighbour shifts the outer slots by 4 and 5. When the element
                ' three up is of type 4, they are shifted by 7 and 8 instead, and the counter
                ' moves 8 in total rather than 5.
                NewElem(j, 3) = NumeroPunto
                NewElem(j, 2) = NumeroPunto + 4
                NewElem(j, 1) = NumeroPunto + 5

                If TipoEl(PuntoSup3) = 4 Then

                    NewElem(j, 3) = NumeroPunto

                    NewElem(j, 2) = NumeroPunto + 7
                    NewElem(j, 1) = NumeroPunto + 8

                    NumeroPunto = NumeroPunto + 3
                End If

                NumeroPunto = NumeroPunto + 5
                GoTo 35
            End If

            'Puntatore al punto sopra al corrente (se presente)
            ElemSdxSup = ANTICorrispondenze(PuntoSup3)

            ' This case covers a first row whose left neighbour is type 0, with type 2 above it
            ' and type 1 above that, when the top element is not the first row of the previous
            ' column. The numbering continues 5 past that row's slot 5.
            If TipoEl(PuntoSup1) = 0 And TipoEl(PuntoSup2) = 2 And TipoEl(PuntoSup3) = 1 And ElemSdxSup <> FirstElem(ColonnaAttuale - 1) And j = FirstElem(ColonnaAttuale) Then

                NewElem(j, 3) = NewElem(ElemSdxSup, 5) + 5
                NewElem(j, 2) = NewElem(j, 3) + 1
                NewElem(j, 1) = NewElem(j, 3) + 2
                NumeroPunto = NumeroPunto + 3
            End If


            ElemSdxSup = ANTICorrispondenze(PuntoSup3)

            ' In the same stack, when the top element is the first row of the previous column, the
            ' numbering continues from slot 8 of the previous column's last element plus 6, 7 and
            ' 8.
            If TipoEl(PuntoSup1) = 0 And TipoEl(PuntoSup2) = 2 And TipoEl(PuntoSup3) = 1 And ElemSdxSup = FirstElem(ColonnaAttuale - 1) And j = FirstElem(ColonnaAttuale) Then
                OldE = ANTICorrispondenze(PuntoSup1)
                ElConta = ANTICorrispondenze(LastElem(ColonnaAttuale - 1))

                NewElem(j, 3) = NewElem(ElConta, 8) + 6
                NewElem(j, 2) = NewElem(ElConta, 8) + 7
                NewElem(j, 1) = NewElem(ElConta, 8) + 8
                NumeroPunto = NumeroPunto + 3
            End If

            ' The normal step is 2, and 3 more are added when the element above the left neighbour
            ' is of type 1 or 4. This matches the increment applied to slots 2 and 1.
            NumeroPunto = NumeroPunto + 2

            'Incremento relativo ai punti superiori in base al
            'tipo di elemento a lato sinistro
            If TipoPuntoSup = 1 Then
                NumeroPunto = NumeroPunto + 3
            End If
            If TipoPuntoSup = 4 Then
                NumeroPunto = NumeroPunto + 3
            End If
            '*******************************************

            If TipoEl(Cn1) > 0.5 Then counter = counter + 1

        ElseIf TipoEl(Cn1) = 2 Then
            NewElem(j, 1) = NewElem(j - 1, 1)
        Else
            If TipoEl(Cn1) = 3 Then
                NewElem(j, 3) = NumeroPunto

                If j = FirstElem(ColonnaAttuale) Then
                    NewElem(j, 3) = NumeroPunto
                End If
            End If
        End If

        GoTo 35

53:
        ' The second pass, from label 53, copies this column's slots 3, 2 and 1 back into the left
        ' neighbour's slots 5, 6 and 7, so both elements agree on the points they share.
        j = FirstElem(ColonnaAttuale) - 1

49:
        j = j + 1

        If j <= FirstElem(ColonnaAttuale) + NRElementiColonna(ColonnaAttuale) - 1 Then
            Cn1 = CORRISPONDENZE(j)

            'Per Evitare di saltare punti antecedenti ad elementi tipo 2 e 3
            If TipoEl(Cn1) = 2 Or TipoEl(Cn1) = 3 Then GoTo 49

            'PER TUTTI GLI ELEMENTI DELLA COLONNA IN ESAME VERIFICA
            'IL RELATIVO PRECEDENTE

            CercaElProxSx(Cn1, PuntoSup1)
            ' A row with no left neighbour has nothing to copy back and is skipped.
            If PuntoSup1 = 0 Then GoTo 49


            'SE E' POSITIVO (UN PRECEDENTE) CONTINUA A COGLIERE IL PUNTO
            'SUPERIORE

            If PuntoSup1 <> 0 Then CercaElProxSup(PuntoSup1, PuntoSup2)

            If PuntoSup2 <> 0 Then CercaElProxSup(PuntoSup2, PuntoSup3)

            If PuntoSup3 <> 0 Then CercaElProxSup(PuntoSup3, PuntoSup4)

            ' OldE is the NewElem row of the left neighbour.
            OldE = ANTICorrispondenze(PuntoSup1)

            If TipoEl(PuntoSup1) = 0 Then

                NewElem(OldE, 5) = NewElem(j, 3)
                NewElem(OldE, 6) = NewElem(j, 2)
                NewElem(OldE, 7) = NewElem(j, 1)

            End If

            'PER ELEMENTI PRECEDENTI TIPO 2
            'PASSA ORDINATAMENTE LA CLASSIFICA DEI PUNTI

            '***********************
            If TipoEl(PuntoSup1) = 2 Then


                NewElem(OldE, 5) = NewElem(j, 3)
                NewElem(OldE, 6) = NewElem(j, 2)
                NewElem(OldE, 7) = NewElem(j, 1)

                ' A type 2 left neighbour also gets slots 2, 3 and 4 counted down from slot 3 plus
                ' 3. For example, a slot 3 of 30 gives 33, 32 and 31. The element above it then
                ' takes slots 5 to 8 from these values.
                NewElem(OldE, 2) = NewElem(j, 3) + 3
                NewElem(OldE, 3) = NewElem(j, 3) + 2
                NewElem(OldE, 4) = NewElem(j, 3) + 1

                CercaElProxSup(PuntoSup1, ElSupSinistro)

                ' The upper element is converted to its NewElem row. A zero result skips the
                ' update.
                ElSupSinistro = ANTICorrispondenze(ElSupSinistro)

                If ElSupSinistro <> 0 Then


                    NewElem(ElSupSinistro, 5) = NewElem(OldE, 5)
                    NewElem(ElSupSinistro, 6) = NewElem(OldE, 4)
                    NewElem(ElSupSinistro, 7) = NewElem(OldE, 3)
                    NewElem(ElSupSinistro, 8) = NewElem(OldE, 2)
                End If
            End If

            'Se il punto sinistro e' un elemento di tipo 3 classificalo
            If TipoEl(PuntoSup1) = 3 Then
                ' A type 3 left neighbour is numbered onward from this row's slot 1, using +1, +2
                ' and +3. Row OldE+1 then takes slots 7, 4, 5 and 6 from OldE, so the next row in
                ' order shares those points.
                NewElem(OldE, 5) = NewElem(j, 3)

                NewElem(OldE, 6) = NewElem(j, 2)

                NewElem(OldE, 7) = NewElem(j, 1)
                NewElem(OldE, 8) = NewElem(j, 1) + 1

                NewElem(OldE, 1) = NewElem(j, 1) + 2
                NewElem(OldE, 2) = NewElem(j, 1) + 3

                NewElem(OldE + 1, 7) = NewElem(OldE, 7)
                NewElem(OldE + 1, 4) = NewElem(OldE, 2)
                NewElem(OldE + 1, 5) = NewElem(OldE, 1)
                NewElem(OldE + 1, 6) = NewElem(OldE, 8)


            End If


            ' This case covers a left stack of type 2, type 1 and type 4. All three rows are
            ' renumbered from this row's slot 3, so their shared points line up.
            If TipoEl(PuntoSup1) = 2 And TipoEl(PuntoSup2) = 1 And TipoEl(PuntoSup3) = 4 Then
                NewElem(OldE, 7) = NewElem(j, 1)
                NewElem(OldE, 6) = NewElem(j, 2)
                NewElem(OldE, 5) = NewElem(j, 3)
                'ora classifica elemento tipo 2
                NewElem(OldE, 4) = NewElem(j, 3) + 4
                NewElem(OldE, 3) = NewElem(j, 3) + 5
                NewElem(OldE, 2) = NewElem(j, 3) + 6

                '***************************************
                'elemento 1
                'PuntoSup2
                FalsoTipo0 = ANTICorrispondenze(PuntoSup2)
                NewElem(FalsoTipo0, 5) = NewElem(j, 3)
                NewElem(FalsoTipo0, 6) = NewElem(j, 3) + 4
                NewElem(FalsoTipo0, 7) = NewElem(j, 3) + 5
                NewElem(FalsoTipo0, 8) = NewElem(j, 3) + 6

                'elemento 1
                'PuntoSup3
                FalsoTipo0 = ANTICorrispondenze(PuntoSup3)
                NewElem(FalsoTipo0, 7) = NewElem(j, 3)
                NewElem(FalsoTipo0, 6) = NewElem(j, 3) + 1
                NewElem(FalsoTipo0, 5) = NewElem(j, 3) + 2
                NewElem(FalsoTipo0, 4) = NewElem(j, 3) + 3
                '*******************************************
            End If

            'SE E' un elemento TIPO 0
            If TipoEl(PuntoSup1) = 0 And TipoEl(PuntoSup2) = 2 And TipoEl(PuntoSup3) = 1 And j = FirstElem(ColonnaAttuale) Then

                ' In the type 0, 2, 1 stack beside the first row, the two upper rows are numbered
                ' starting 5 below this row's slot 3.
                OldE = ANTICorrispondenze(PuntoSup1)

                NewElem(OldE, 7) = NewElem(j, 1)
                NewElem(OldE, 6) = NewElem(j, 2)
                NewElem(OldE, 5) = NewElem(j, 3)

                FalsoTipo0 = ANTICorrispondenze(PuntoSup2)
                NewElem(FalsoTipo0, 5) = NewElem(j, 3) - 5
                NewElem(FalsoTipo0, 4) = NewElem(FalsoTipo0, 5) + 1
                NewElem(FalsoTipo0, 3) = NewElem(FalsoTipo0, 5) + 2
                NewElem(FalsoTipo0, 2) = NewElem(FalsoTipo0, 5) + 3
                NewElem(FalsoTipo0, 6) = NewElem(FalsoTipo0, 5) + 4
                NewElem(FalsoTipo0, 7) = NewElem(FalsoTipo0, 5) + 5

                FalsoTipo0 = ANTICorrispondenze(PuntoSup3)

                NewElem(FalsoTipo0, 5) = NewElem(j, 3) - 5
                NewElem(FalsoTipo0, 6) = NewElem(FalsoTipo0, 5) + 1
                NewElem(FalsoTipo0, 7) = NewElem(FalsoTipo0, 5) + 2
                NewElem(FalsoTipo0, 8) = NewElem(FalsoTipo0, 5) + 3
            End If

            ' The second pass goes on to the next row only while the current element has a lower
            ' neighbour. Otherwise it ends at label 39.
            CercaElProxInf(Cn1, ElementoSottoneiBuchi)

            If ElementoSottoneiBuchi <> 0 Then
                GoTo 49
            End If
        End If


39:
        ' The third pass continues from slot 1 of the column's last row. When the last element has
        ' no left neighbour, slot 1 of that element's own row is used instead.
        Cnt = FirstElem(ColonnaAttuale) + NRElementiColonna(ColonnaAttuale) - 1

        NumeroPunto = NewElem(Cnt, 1)

        'Sinistro ultimo elemento di colonna
        Cnt = LastElem(ColonnaAttuale)
        CercaElProxSx(Cnt, ElSupSinistro)

        If ElSupSinistro = 0 Then
            NumeroPunto = NewElem(ANTICorrispondenze(Cnt), 1)
        End If

        NrElem = NrElem

        j = FirstElem(ColonnaAttuale) - 1


        'NEL CASO DI ELEMENTO PRECEDENTE TIPO 4 AGGIUNGI 3
        If TipoEl(LastElem(ColonnaAttuale - 1)) = 4 Then
            ' When the last element of the previous column is of type 4, 3 extra numbers are
            ' skipped.
            NumeroPunto = NumeroPunto + 3
        End If

3:
        j = j + 1

        If j <= NrElem Then

            Cn1 = CORRISPONDENZE(j)

            'ASSICURANDOTI CHE SI RIFERISCA AL PUNTO CORRETTO DIVERSO DAGLI
            'eventuali punti superiori gia' entrati
            If j <= NrElCol + NRElementiColonna(ColonnaAttuale) Then

                ' Label 3 gives slot 4 sequential numbers to types up to 1 and to type 3. Slot 8
                ' then follows slot 4, either this row's or the previous row's, plus 1.
                If TipoEl(Cn1) < 1.5 Or TipoEl(Cn1) = 3 Then
                    NewElem(j, 4) = NumeroPunto + 1

                    NumeroPunto = NumeroPunto + 1

                End If

                'NEL CASO DI ELEMENTI DI TIPO 1 DISPONI IL NUOVO INFERIORE
                'SINCRONIZZATO CON IL NUMERO DEL NUOVO SUPERIORE

                If TipoEl(Cn1) = 0 Then
                    NewElem(j, 8) = NewElem(j, 4) + 1
                End If

                If TipoEl(Cn1) = 2 Then
                    NewElem(j, 8) = NewElem(j - 1, 4) + 1
                End If

                If TipoEl(Cn1) = 4 Then
                    NewElem(j, 8) = NewElem(j - 1, 4) + 1
                End If

                GoTo 3
            End If
        End If

        NrElem = NrElem

        'una volta numerati i punti superiori non occorre farlo piu'
        'nella classificazione dei punti inferiori
        'quindi assicurati un contatore apposito
        counter = 0

        ' The fourth pass, from label 4, starts one past slot 8 of the column's last row and fills
        ' the lower slots 5 to 7, and sometimes 8, 1 and 2.
        j = FirstElem(ColonnaAttuale) - 1
        Cnt = j + NRElementiColonna(ColonnaAttuale)
        NumeroPunto = NewElem(Cnt, 8) + 1
        counter = 0

4:
        j = j + 1

        Cn1 = CORRISPONDENZE(j)

        ' ElSupDestro is the element directly above and ElementoSupDestro the one above that.
        ' Their types decide whether slot 5 is pulled back by 3.
        CercaElProxSup(Cn1, ElSupDestro)
        TipoElSup = TipoEl(ElSupDestro)
        CercaElProxSup(ElSupDestro, ElementoSupDestro)

        If j <= FirstElem(ColonnaAttuale) + NRElementiColonna(ColonnaAttuale) - 1 Then

            If TipoEl(Cn1) = 0 Then

                ' For type 0 the counter moves by 2, not 3. With N = 40 the slots are 40, 41 and
                ' 42, and the next type 0 row starts its slot 5 at 42, sharing that point.
                NewElem(j, 5) = NumeroPunto

                If TipoElSup = 4 Then NewElem(j, 5) = NumeroPunto - 3

                NewElem(j, 6) = NumeroPunto + 1
                NewElem(j, 7) = NumeroPunto + 2
                NumeroPunto = NumeroPunto + 2

                If TipoEl(Cn1) > 0.5 Then counter = counter + 1

                TipoElSup = TipoEl(Cn1 - 1)

                If TipoEl(Cn1) <> 0 Then counter = counter + 1

            Else
                If TipoEl(Cn1) = 1 Then
                    'e' un elemento tipo 1 sotto nei buchi
                    NewElem(j, 5) = NumeroPunto

                    ' Type 1 takes four consecutive numbers from N and does not move the counter.
                    ' Under a type 4 element, N = 40 gives 37, 41, 42 and 43.
                    NewElem(j, 6) = NewElem(j, 5) + 1
                    NewElem(j, 7) = NewElem(j, 5) + 2
                    NewElem(j, 8) = NewElem(j, 5) + 3


                    If TipoEl(ElSupDestro) = 4 Then
                        NewElem(j, 5) = NumeroPunto - 3
                        NewElem(j, 6) = NewElem(j, 5) + 4
                        NewElem(j, 7) = NewElem(j, 5) + 5
                        NewElem(j, 8) = NewElem(j, 5) + 6
                    End If

                    counter = counter + 1
                End If

                If TipoEl(Cn1) = 2 Then

                    'SE E' UN PUNTO INFERIORE A DUE O QUATTRO PUNTI UTILIZZA
                    'I PUNTI SUPERIORI GIA' CLASSIFICATI
                    NewElem(j, 2) = NewElem(j - 1, 8)
                    ' Type 2 reuses slots 8, 7 and 6 of the previous row as its slots 2, 3 and 4,
                    ' then takes slot 5 from the counter and slots 6 and 7 from slot 5 plus 4 and
                    ' 5.
                    NewElem(j, 3) = NewElem(j - 1, 7)
                    NewElem(j, 4) = NewElem(j - 1, 6)

                    '3 Elementi successivi di nuova classificazione numerati

                    'IL PRIMO NUMERATO
                    NewElem(j, 5) = NumeroPunto

                    'SUCCESSIVI 2
                    NewElem(j, 6) = NewElem(j, 5) + 4
                    NewElem(j, 7) = NewElem(j, 5) + 5

                    ' After these lookups ElSupSinistro holds the element two above. It stays 0
                    ' when the first lookup finds nothing.
                    CercaElProxSup(Cn1, ElSupSinistro)
                    If ElSupSinistro <> 0 Then
                        CercaElProxSup(ElSupSinistro, ElSupSinistro)
                    End If

                    If TipoEl(ElSupSinistro) = 4 Then

                        'MODIFICA L'INCREMENTO
                        NewElem(j, 5) = NumeroPunto - 3
                        ' Under a type 4 element, slot 5 drops by 3 and the offsets become 7 and
                        ' 8, so slots 6 and 7 stay at N+4 and N+5. For example, N = 40 gives 37,
                        ' 44 and 45.
                        NewElem(j, 6) = NewElem(j, 5) + 7
                        NewElem(j, 7) = NewElem(j, 5) + 8
                    End If

                    NumeroPunto = NumeroPunto + 5
                    counter = counter + 1
                End If


                ' Type 3 takes six numbers from N: slots 5 to 8 get N to N+3, and slots 1 and 2
                ' get N+4 and N+5. The counter then moves 5.
                If TipoEl(Cn1) = 3 Then
                    'IL PRIMO NUMERATO
                    NewElem(j, 5) = NumeroPunto
                    'SUCCESSIVI 3
                    NewElem(j, 6) = NumeroPunto + 1
                    NewElem(j, 7) = NumeroPunto + 2
                    NewElem(j, 8) = NumeroPunto + 3
                    'SUPERIORI 2
                    NewElem(j, 1) = NumeroPunto + 4
                    NewElem(j, 2) = NumeroPunto + 5

                    If TipoElSup = 4 Then
                        NewElem(j, 5) = NumeroPunto - 3

                    End If

                    NumeroPunto = NumeroPunto + 5
                    counter = counter + 1
                End If

                If TipoEl(Cn1) = 4 Then
                    'assegna come punti inferiori quelli superiori del punto
                    'sinistro
                    NewElem(j, 4) = NewElem(j - 1, 2)
                    ' Type 4 takes no new numbers. Its lower slots 4 to 7 are copied from the
                    ' previous row's slots 2, 1, 8 and 7.
                    NewElem(j, 5) = NewElem(j - 1, 1)
                    NewElem(j, 6) = NewElem(j - 1, 8)
                    NewElem(j, 7) = NewElem(j - 1, 7)

                    If TipoEl(ElementoSupDestro) = 7 Then

                        NewElem(j, 4) = NewElem(j - 2, 7) + 5
                        NewElem(j, 5) = NewElem(j - 2, 7) + 4
                        NewElem(j, 6) = NewElem(j - 2, 7) + 3
                        NewElem(j, 7) = NewElem(j - 2, 7) + 2
                        Stop
                    End If

                    counter = counter + 1
                End If
            End If

            ' The fourth pass repeats until j passes this column's last row.
            GoTo 4
        End If

        NrElem = NrElem

        NrPunti = NrPunti
        ColonnaAttuale = Col
    End Sub

End Module
