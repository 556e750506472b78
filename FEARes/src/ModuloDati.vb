''' <summary>
''' Holds the program's shared model state as module-level fields and fills it from plain text
''' files, read one line at a time with FreeFile, FileOpen and LineInput. ApriDatiPendio or
''' Apridati0FEMFEA load the mesh, strata, supports, surcharges and strength reduction factors into
''' these fields. Apridati0FEMFEA also reads per-phase safety factors, maximum displacements and
''' iteration counts from Cont02.txt in the current directory. ApriDatiDaFEM needs Liberta from one
''' of those loaders to know which displacement lines its file contains, and ScriviOutputSintetico
''' writes a summary of the loaded values. The remaining routines convert points between drawing and
''' slope units, intersect a line with an element outline, and copy one element's node coordinates
''' and steering row into Coord and G.
''' </summary>
Module ModuloDati

    ''' <summary>
    ''' The phase arrays have bounds 0 to 11. The Cont02.txt readers fill indices 1 to 11, and
    ''' ScriviOutputSintetico walks them up to IFOS, so IFOS must not exceed 11.
    ''' </summary>
    Public FasiLavoro(11) As Integer, MaxDispl(11) As Single, SafetyFactors(11) As Single
    Public NrIterations(11) As Integer
    ''' <summary>
    ''' G and Coord are sized for Slogeo_2007, which writes 16 steering entries into G(1..16) and
    ''' the x and y of 8 nodes into Coord(1..8, 1..2). Index 0 stays unused.
    ''' </summary>
    Public PassaColore As Color, ColoreGriglia As Color, G(16) As Integer, Coord(8, 2) As Single
    Public FormaSlope As String, FormPrincipaleAcceso As String, NomeFileDatiPendio As String
    Public FileDiZero As String, Memorabilia As String, Operazione As String, PuntiEvidenti As String
    Public Fase0 As Integer, FasiSettate As String, FaseLavoro As Integer, FaseUlt As Integer, MaxDispl0 As Single
    Public MaxDisplacement As Single, XMouse As Integer, YMouse As Integer, ZOOMS As String, PrimoClick As Integer
    Public SecondoClick As Integer, DeltaXWin As Integer, DeltaYWin As Integer
    Public X1M As Integer, Y1M As Integer, X2M As Integer, Y2M As Integer, Pto1X As Integer, Pto1Y As Integer
    Public Pto2X As Integer, Pto2Y As Integer, RappScala As Single, RappOffsX As Single, RappOffsY As Single
    Public H1, W1, H1Nuovo, W1Nuovo, Sx2, I2 As Object
    Public MaxSx As Double, MaxDx As Single, TopYSx As Double, TopYDx As Single, PublicNum As Integer
    Public X1Provvisorio As Single, Y1Provvisorio As Single, X2Provvisorio As Single, Y2Provvisorio As Single
    Public XLavoro, YLavoro As Object
    Public TipoTensioniAgenti As String, TipoTensioniResistenti As String, TipoCalc As String
    Public SottoTipoCalc As String, ARCHIVIO As String, FilePendio As String, SATURAZIONE As String
    Public ResultsDisponibili As String, VisMesh As String, VisNodi As String, VisSuoli As String
    Public VisVincoli As String, VisRisultati As String, VisCarichi As String, VisNumElementi As String
    Public VisNumNodi As String, NodoNr1, NodoNr2, ElNr1, ElNr2 As Object, VisIncli As String
    Public TipologiaFalda As Integer, NrStrati As Integer, MatTipo As Integer
    ''' <summary>
    ''' Per-stratum properties, resized to NrStrati + 1 by each loader and read at indices 1 to
    ''' NrStrati. ScriviOutputSintetico prints Gama1 as the effective and Gamat as the bulk unit
    ''' weight, Coe as cohesion, Phi and Psi as angles, EY divided by 1000 and Mu in the Poisson
    ''' column.
    ''' </summary>
    Public Phi() As Single, Gamat() As Single, Gama1() As Single, Psi() As Single, Coe() As Single, Mu() As Single, EY() As Single
    ''' <summary>
    ''' Elem(I, 1..8) holds the node numbers of element I. MatElem is first resized per stratum and
    ''' then, once the element count is known, resized again and filled per element. After a load it
    ''' therefore gives each element's material number.
    ''' </summary>
    Public Elemento As Integer, NrElem As Integer, Elem(,) As Integer, MatElem() As Integer, ColElem() As String
    ''' <summary>
    ''' XP and YP are node coordinates indexed 1 to NrPunti by position in the file, which is how
    ''' the node numbers stored in Elem refer to them.
    ''' </summary>
    Public NrPunti As Integer, XP() As Single, YP() As Single, X0() As Single, Y0() As Single, XCOR() As Single
    Public YCOR() As Single, XRiferimentoIniziale() As Single, YRiferimentoIniziale() As Single, NrEquaz As Integer
    ''' <summary>
    ''' Liberta(node, 1) and Liberta(node, 2) are the x and y freedom flags read from the mesh file;
    ''' a non-zero flag means ApriDatiDaFEM expects a displacement line for that direction. Steering
    ''' is sized NrElem + 1 by 17 by the loaders and is read row by row in Slogeo_2007.
    ''' </summary>
    Public Liberta(,) As Integer, Steering(,) As Integer, ValFunYeld() As Single, FunPuntiGauss() As Single
    ''' <summary>
    ''' FOS holds the strength reduction factors in file order from index 1 and IFOS their count. FS
    ''' is a single factor and IterazioneFinale an iteration count, both read from the model file.
    ''' </summary>
    Public IFosEffettivo As Integer, FS As Single, IFOS As Integer, FOS() As Single, Iterazioni() As Integer
    Public IterazioneFinale As Integer, IViStrati() As Integer
    ''' <summary>
    ''' CarElem(I, 1) holds the element number and CarElem(I, 2) the load of the I-th surcharged
    ''' element. Only the old-layout pass of Apridati0FEMFEA fills it.
    ''' </summary>
    Public NrElemCarichi As Integer, CarElem(,) As Object
    ''' <summary>
    ''' Extents of all node coordinates. Each loader seeds the minima with 1000000 and the maxima
    ''' with -1000000 before scanning, so an empty node list leaves those seeds in place.
    ''' </summary>
    Public XMinPendio As Single, YMinPendio As Single, XMaxPendio As Single, YMaxPendio As Single
    Public XIntersez(), YIntersez() As Object
    ''' <summary>
    ''' Reads a result file named FileAperto from the current directory into the caller's arrays:
    ''' nodal x and y displacements into XIn and YIn, then one yield value and one Gauss-point value
    ''' per node into FYeld and GauYeld. It relies on Liberta from an earlier mesh load, because a
    ''' displacement line is present only for a free direction. The header resets NrEquaz and
    ''' NrPunti, replacing the values left by the mesh loader.
    ''' </summary>
    Public Sub ApriDatiDaFEM(FileAperto As String, ByRef XIn() As Single, ByRef YIn() As Single, ByRef FYeld() As Single, ByRef GauYeld() As Single)
        Dim I, J As Integer, VarStringa As String, VarReale As Double

        '
        Dim NomeFile As String
        ' The name is appended to the current directory, so FileAperto must be a bare file name
        ' rather than a full path.
        NomeFile = CurDir() & "\" & FileAperto
        Dim KAnal As Integer
        KAnal = FreeFile()
        FileOpen(KAnal, NomeFile, OpenMode.Input)

        'NOW WE READ THE DATA
        Dim InputStringa, RigaVera, RigaChiara As String
        InputStringa = LineInput(KAnal)
        RigaChiara = InputStringa
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        NrEquaz = Val(InputStringa)
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        NrPunti = Val(InputStringa)
        InputStringa = LineInput(KAnal)
        RigaChiara = InputStringa
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa

        ' ReDim allocates fresh zeroed arrays, so a direction that Liberta marks as fixed keeps a
        ' displacement of 0.
        ReDim XIn(NrEquaz + 1)
        ReDim YIn(NrEquaz + 1)
        ReDim FYeld(NrPunti + 1)
        ReDim GauYeld(NrPunti + 1)

        ' For each node, an x line follows only when Liberta(I, 1) is non-zero, and a y line only
        ' when Liberta(I, 2) is non-zero. Example: node 1 fixed in both directions and node 2 free
        ' in both give just the lines X2 and Y2, with nothing read for node 1.
        For I = 1 To NrPunti
            If Liberta(I, 1) <> 0 Then
                RigaVera = LineInput(KAnal)
                VarReale = Val(RigaVera)
                XIn(I) = VarReale
            End If
            If Liberta(I, 2) <> 0 Then
                RigaVera = LineInput(KAnal)
                VarReale = Val(RigaVera)
                YIn(I) = VarReale
            End If
        Next I
        '
        InputStringa = LineInput(KAnal)
        RigaChiara = InputStringa
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        ' Yield values follow two label lines: exactly one line per node, whatever its freedom
        ' flags.
        For I = 1 To NrPunti
            RigaVera = LineInput(KAnal)
            VarReale = Val(RigaVera)
            FYeld(I) = VarReale
        Next I
        '
        InputStringa = LineInput(KAnal)
        RigaChiara = InputStringa
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        For I = 1 To NrPunti
            ' Unlike the loops above, this loop converts the line directly to Double. That
            ' conversion follows the current culture's decimal separator and throws on non-numeric
            ' text, whereas Val always reads a period and returns 0 for text.
            VarReale = LineInput(KAnal)
            GauYeld(I) = VarReale
        Next I
        ' FileClose with no arguments closes every file opened with FileOpen, not only KAnal.
        FileClose()
        '

        FuMax = -100000000
        FuMin = 100000000
        For J = 1 To NrPunti
            If FYeld(J) > FuMax Then FuMax = FYeld(J)
            If FYeld(J) < FuMin Then FuMin = FYeld(J)
        Next J
    End Sub
    ''' <summary>
    ''' Loads a slope from 0FEM.FEA in the current directory and the per-phase results from
    ''' Cont02.txt, and returns the model path through NomeDiUnFile. Cont02.txt is read once at the
    ''' start and again at the end. When 0FEM.FEA lacks the 2012 marker, an old-layout pass fills
    ''' CarElem, the node extents and FormaSlope. Execution then falls through to a second pass that
    ''' reads the same file from its first line and refills the common fields.
    ''' </summary>
    Public Sub Apridati0FEMFEA(ByRef NomeDiUnFile)
        Dim KK, NFailurePoint As String, I, J As Integer, RigaChiara, RigaVera, VarStringa, VarStringa1 As String, VarReale, VarReale1 As Single
        Dim InputStringa As String, VarInt As Integer
        Dim VersioneInput As String
        ' VersioneInput stays OLD when the old-layout pass runs, and the value it holds after the
        ' second pass decides which surcharge branch is taken.
        VersioneInput = "OLD"

        'File con OFFSET 
        Dim FileOffset As String
        ' Cont02.txt layout: seven label lines, then 11 safety factors, two labels, 11 maximum
        ' displacements, two labels, and up to 11 iteration counts. LineInput results are
        ' converted straight to Single or Integer here, so every value line must be numeric.
        FileOffset = CurDir() & "\Cont02.txt"
        NomeFileDatiPendio = FileOffset
        Dim KAnal As Integer
        KAnal = FreeFile()
        FileOpen(KAnal, FileOffset, OpenMode.Input)

        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)

        Dim VarReale3 As Single
        Dim VarReale4 As Single

        For I = 1 To 11

            VarReale = LineInput(KAnal)
            SafetyFactors(I) = VarReale
        Next I
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        For I = 1 To 11

            VarReale = LineInput(KAnal)
            MaxDispl(I) = VarReale

            ' MaxDisplacement is a running maximum that is not reset here. It keeps any larger
            ' value from an earlier load or from the first read of this same file.
            If MaxDisplacement < MaxDispl(I) Then MaxDisplacement = MaxDispl(I)

        Next I
        ' The product MaxDisplacement * FattScalaSpost always equals Principale.Height / 7.5, so
        ' the cap applies whenever the form is taller than 600. Example: a height of 900 gives
        ' 120, which is above 80, so with MaxDisplacement 0.4 the factor becomes 80 / 0.4 = 200
        ' and the largest displacement draws as 80.
        FattScalaSpost = (Principale.Height / 7.5) / MaxDisplacement
        '
        VarReale = MaxDisplacement * FattScalaSpost
        If VarReale > 80 Then
            FattScalaSpost = 80 / MaxDisplacement
        End If
        '
        '
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa

        For I = 1 To 11

            ' The first zero count ends the list and sets FaseUlt to the last phase with
            ' iterations; for example, counts 40, 55, 0 give FaseUlt = 2. When no count is zero,
            ' FaseUlt keeps its previous value.
            VarInt = LineInput(KAnal)
            NrIterations(I) = VarInt
            If VarInt = 0 Then
                FaseUlt = I - 1
                Exit For
            End If
        Next I
        FileClose()
        '
        'FILE CON COORDINATE DEL PENDIO
        '
        FileOffset = CurDir() & "\0FEM.FEA"
        NomeFileDatiPendio = FileOffset
        NomeDiUnFile = FileOffset
        KAnal = FreeFile()
        FileOpen(KAnal, FileOffset, OpenMode.Input)

        '
        InputStringa = LineInput(KAnal)
        ' A first line starting with the 2012 marker skips the old layout entirely: the file is
        ' closed and the second pass reads it again from the start.
        If Left(InputStringa, 16) = "_FEA_Slope_2012_" Then
            VersioneInput = "NEW"
            FileClose()
            '
            GoTo ApriDatiNuovaVersione
            '
        End If
        ' In the old layout, each value sits at a fixed line position after a label line, so
        ' adding or removing a line shifts every later field.
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        ARCHIVIO = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrEquaz = VarInt
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        SATURAZIONE = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ResultsDisponibili = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        TipoTensioniAgenti = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        TipoTensioniResistenti = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        TipoCalc = InputStringa
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IFosEffettivo = VarInt
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        TipologiaFalda = VarInt
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrStrati = VarInt
        ' Each array gets one spare slot, so indices 1 to NrStrati are used and index 0 stays 0.
        ReDim MatElem(NrStrati + 1)
        ReDim Gamat(NrStrati + 1)
        ReDim Gama1(NrStrati + 1)
        ReDim Phi(NrStrati + 1)
        ReDim Psi(NrStrati + 1)
        ReDim Coe(NrStrati + 1)
        ReDim Mu(NrStrati + 1)
        ReDim EY(NrStrati + 1)
        ReDim ColElem(NrStrati + 1)
        InputStringa = LineInput(KAnal)
        ' Each stratum takes nine lines: an index that is read but replaced by the loop counter,
        ' seven numeric properties, and a colour name.
        For I = 1 To NrStrati
            VarInt = LineInput(KAnal)
            MatElem(I) = I

            VarReale = LineInput(KAnal)
            Gamat(I) = VarReale
            VarReale = LineInput(KAnal)
            Gama1(I) = VarReale
            VarReale = LineInput(KAnal)
            Phi(I) = VarReale
            VarReale = LineInput(KAnal)
            Psi(I) = VarReale
            VarReale = LineInput(KAnal)
            Coe(I) = VarReale
            VarReale = LineInput(KAnal)
            Mu(I) = VarReale
            VarReale = LineInput(KAnal)
            EY(I) = VarReale
            InputStringa = LineInput(KAnal)
            ColElem(I) = InputStringa
        Next I
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)

        NrElem = VarInt
        ' MatElem is resized again here, which discards the per-stratum values set above; from now
        ' on it is indexed by element.
        ReDim Elem(NrElem + 1, 9)
        ReDim MatElem(NrElem + 1)
        ReDim Steering(NrElem + 1, 17)

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ' Each element record holds its number, eight node numbers, a material number and one
        ' trailing line. The row index used for storage is the loop counter, not the number read.
        For I = 1 To NrElem
            VarInt = LineInput(KAnal)
            Elemento = VarInt

            For J = 1 To 8
                VarInt = LineInput(KAnal)
                Elem(I, J) = VarInt
            Next J
            VarInt = LineInput(KAnal)
            MatElem(I) = VarInt
            RigaChiara = LineInput(KAnal)
        Next I
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrPunti = VarInt
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ReDim XP(NrPunti + 1)
        ReDim YP(NrPunti + 1)
        ReDim Liberta(NrPunti + 1, 3)
        For I = 1 To NrPunti
            VarInt = LineInput(KAnal) 'Nodo
            VarReale = LineInput(KAnal)
            XP(I) = VarReale
            VarReale = LineInput(KAnal)
            YP(I) = VarReale
            VarInt = LineInput(KAnal) 'Lib.Ux
            Liberta(I, 1) = VarInt
            VarInt = LineInput(KAnal) 'Lib.Uy
            Liberta(I, 2) = VarInt
            RigaChiara = LineInput(KAnal)
        Next I
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IFOS = VarInt
        ReDim FOS(IFOS + 1)
        InputStringa = LineInput(KAnal)
        ' Each FOS entry consists of an index line, the reduction factor and a trailing line. The
        ' index is ignored and the factors are stored in file order.
        For I = 1 To IFOS
            VarInt = LineInput(KAnal)
            VarReale = LineInput(KAnal)
            FOS(I) = VarReale
            RigaChiara = LineInput(KAnal)
        Next I
        InputStringa = LineInput(KAnal)
        VarReale = LineInput(KAnal)
        FS = VarReale
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IterazioneFinale = VarInt
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ReDim IViStrati(NrStrati + 1)
        For I = 1 To NrStrati
            VarInt = LineInput(KAnal)
            IViStrati(I) = VarInt
        Next I
        '
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ' The sentinel text, including the space before _Surcharge, must match exactly. Otherwise
        ' the following lines are taken as a count, a label, and that many fixed-width rows. Each
        ' row holds the element number in its first 9 characters and the load in its last 9, so
        ' both columns must be padded to that width.
        If InputStringa = "NO_Elements_With_External _Surcharge" Then
        Else
            InputStringa = LineInput(KAnal)
            VarInt = Val(InputStringa)
            NrElemCarichi = VarInt
            InputStringa = LineInput(KAnal)
            VarStringa = "NO_Elements_With_External _Surcharge"
            ReDim CarElem(NrElemCarichi + 1, 3)
            For I = 1 To NrElemCarichi
                InputStringa = LineInput(KAnal)
                VarStringa = Left(InputStringa, 9)
                VarStringa1 = Right(InputStringa, 9)
                VarInt = Val(VarStringa)
                CarElem(I, 1) = VarInt
                VarReale = Val(VarStringa1)
                CarElem(I, 2) = VarReale
            Next I
        End If
        FileClose()
        '
        '
        XMinPendio = 1000000
        ' The node extents are computed from the old-layout coordinates only on this path. The
        ' 2012 path skips this block and keeps the extents from any earlier load.
        XMaxPendio = -1 * XMinPendio
        YMinPendio = XMinPendio
        YMaxPendio = -1 * XMinPendio

        For J = 1 To NrPunti
            If XP(J) > XMaxPendio Then
                XMaxPendio = XP(J)
            End If
            If YP(J) > YMaxPendio Then
                YMaxPendio = YP(J)
            End If
            If XP(J) < XMinPendio Then
                XMinPendio = XP(J)
            End If
            If YP(J) < YMinPendio Then
                YMinPendio = YP(J)
            End If
        Next J

        'Invertire Coordinate ???????
        'lo potrebbe richiedere l'input
        FormaSlope = "BASSOADX"
        ' TopYSx is the height of node 4 of the first element. The backward walk starts at the
        ' second-last element and continues while node 4 of each element is not lower than node 4
        ' of the next one. Each step records that height as TopYDx and records MaxDx as the x
        ' distance from node 5 of that element to node 7 of the last element. A lower left top
        ' gives BASSOASX. On equal heights, the forward walk measures MaxSx from the left and the
        ' wider flat side decides. If a walk stops at once, its values keep their earlier
        ' contents.
        TopYSx = YP(Elem(1, 4))
        For I = NrElem - 1 To 1 Step -1
            If YP(Elem(I, 4)) < YP(Elem(I + 1, 4)) Then
                Exit For
            Else
                TopYDx = YP(Elem(I, 4))
                MaxDx = XP(Elem(NrElem, 7)) - XP(Elem(I, 5))
            End If

        Next I
        If TopYSx < TopYDx Then
            FormaSlope = "BASSOASX"
        End If
        If TopYSx = TopYDx Then
            For I = 1 To NrElem - 1
                If YP(Elem(I + 1, 4)) < YP(Elem(I, 4)) Then
                    Exit For
                Else
                    MaxSx = XP(Elem(I, 3)) - XP(Elem(1, 1))
                End If
            Next I
            If MaxSx > MaxDx Then
                FormaSlope = "BASSOASX"
            End If
        End If
        '
ApriDatiNuovaVersione:
        ' Both formats arrive here. The file is reopened from its first line and every common
        ' field is read again, overwriting what the old-layout pass stored.
        FileOffset = CurDir() & "\0fem.fea"
        KAnal = FreeFile()
        FileOpen(KAnal, FileOffset, OpenMode.Input)
        '
        RigaChiara = LineInput(KAnal)
        VarStringa = Left(RigaChiara, 20)
        ' Only the first 20 characters are tested. A line matching neither pattern leaves
        ' VersioneInput as it was: OLD after the old-layout pass, NEW after the marker jump. NEW
        ' takes the same surcharge branch as 2012.
        If VarStringa = "____________________" Then
            VersioneInput = "OLD"
        End If
        If VarStringa = "_FEA_Slope_2012_____" Then
            VersioneInput = "2012"
        End If
        RigaVera = LineInput(KAnal)
        ARCHIVIO = RigaVera
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        VarReale1 = Val(RigaVera)
        If VarReale1 <> 0 Then VarReale4 = VarReale1
        VarInt = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrEquaz = VarInt
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        SATURAZIONE = RigaVera
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        ResultsDisponibili = RigaVera
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        TipoTensioniAgenti = RigaVera
        '~~~~~~~~~~~~   TIPO CALC
        KK = RigaVera
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        TipoTensioniResistenti = RigaVera
        '~~~~~~~~~~~~   TIPO ANALYSIS
        NFailurePoint = RigaVera
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        TipoCalc = RigaVera
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IFosEffettivo = VarInt
        RigaVera = LineInput(KAnal)
        '
        VarInt = LineInput(KAnal)
        TipologiaFalda = VarInt
        RigaChiara = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrStrati = VarInt
        ' MatRilevato, SubmergedSoil and MostraSTR are resized here as well, but of these only
        ' MostraSTR is filled by this routine.
        ReDim MatElem(NrStrati + 1)
        ReDim MatRilevato(NrStrati + 1)
        ReDim Gamat(NrStrati + 1)
        ReDim Gama1(NrStrati + 1)
        ReDim SubmergedSoil(NrStrati + 1)
        ReDim Phi(NrStrati + 1)
        ReDim Psi(NrStrati + 1)
        ReDim Coe(NrStrati + 1)
        ReDim Mu(NrStrati + 1)
        ReDim EY(NrStrati + 1)
        ReDim ColElem(NrStrati + 1)
        ReDim MostraSTR(NrStrati + 1)
        '
        RigaVera = LineInput(KAnal)
        ' Here MatElem(I) takes the number read, not the loop counter. Italian colour names are
        ' replaced by their English equivalents, and any other text is kept as written.
        For I = 1 To NrStrati
            RigaVera = LineInput(KAnal)
            VarInt = Val(RigaVera)
            MatElem(I) = VarInt
            '
            RigaVera = LineInput(KAnal)
            Gamat(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            Gama1(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            Phi(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            Psi(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            Coe(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            Mu(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            EY(I) = Val(RigaVera)
            RigaVera = LineInput(KAnal)
            ColElem(I) = RigaVera
            If ColElem(I) = "Ciano" Then ColElem(I) = "Cyan"
            If ColElem(I) = "Giallo" Then ColElem(I) = "Yellow"
            If ColElem(I) = "Arancio" Then ColElem(I) = "Orange"
            If ColElem(I) = "Rosso" Then ColElem(I) = "Red"
            If ColElem(I) = "Marrone" Then ColElem(I) = "Brown"
            If ColElem(I) = "Verde" Then ColElem(I) = "Green"
            If ColElem(I) = "Blu" Then ColElem(I) = "Blue"
            If ColElem(I) = "Viola" Then ColElem(I) = "Violet"
            If ColElem(I) = "Magenta" Then ColElem(I) = "Magenta"
            If ColElem(I) = "Bianco" Then ColElem(I) = "White"
            If ColElem(I) = "Grigio" Then ColElem(I) = "Gray"
        Next I
        RigaChiara = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrElem = VarInt
        ReDim TipoEl(NrElem + 1)
        ReDim Sovracc1V(NrElem + 1)
        ReDim Sovracc1H(NrElem + 1)
        ReDim Sovracc2V(NrElem + 1)
        ReDim Sovracc2H(NrElem + 1)
        ReDim Elem(NrElem + 1, 9)
        ReDim MatElem(NrElem + 1)
        ReDim Steering(NrElem + 1, 17)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        ' TipoEl is read and then set to 0 for every element, so the type stored in the file has
        ' no effect here.
        For I = 1 To NrElem
            ElementoSegnato = I

            VarInt = LineInput(KAnal)
            TipoEl(I) = VarInt
            TipoEl(I) = 0 ' SUPER TEMPORANEO  18 Sett. 2012
            For J = 1 To 8
                VarInt = LineInput(KAnal)
                Elem(I, J) = VarInt
            Next J
            VarInt = LineInput(KAnal)
            MatElem(I) = VarInt
            RigaChiara = LineInput(KAnal)
        Next I
        RigaChiara = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrPunti = VarInt
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        ReDim XP(NrPunti + 1)
        ReDim YP(NrPunti + 1)
        ReDim Liberta(NrPunti + 1, 3)
        For I = 1 To NrPunti
            VarInt = LineInput(KAnal)
            VarReale = LineInput(KAnal)
            XP(I) = VarReale
            VarReale = LineInput(KAnal)
            YP(I) = VarReale
            VarInt = LineInput(KAnal)
            Liberta(I, 1) = VarInt
            VarInt = LineInput(KAnal)
            Liberta(I, 2) = VarInt
            RigaChiara = LineInput(KAnal)
        Next I
        RigaChiara = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IFOS = VarInt
        ReDim FOS(IFOS + 1)
        RigaVera = LineInput(KAnal)
        For I = 1 To IFOS
            VarInt = LineInput(KAnal)
            VarReale = LineInput(KAnal)
            FOS(I) = VarReale
            RigaChiara = LineInput(KAnal)
        Next I
        RigaVera = LineInput(KAnal)
        VarReale = LineInput(KAnal)
        FS = VarReale
        RigaVera = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IterazioneFinale = VarInt
        ITS = VarInt
        RigaChiara = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        ReDim MostraSTR(NrStrati + 1)
        ReDim IViStrati(NrStrati + 1)
        ' Each stratum's value is stored in both MostraSTR and IViStrati.
        For I = 1 To NrStrati
            VarInt = LineInput(KAnal)
            MostraSTR(I) = VarInt
            IViStrati(I) = VarInt

        Next I
        RigaChiara = LineInput(KAnal)
        ' Both surcharge branches read the same layout: a count, two labels, then fixed-width rows
        ' with the element number in the first 12 characters and the load in the last 12. The load
        ' goes into both Sovracc1V and Sovracc2V at that element number, which must lie within 0
        ' to NrElem + 1.
        If VersioneInput = "OLD" Then
        Else
            RigaVera = LineInput(KAnal)
            NrElemCarichi = Val(RigaVera)
            RigaChiara = LineInput(KAnal)
            RigaVera = LineInput(KAnal)
            For I = 1 To NrElemCarichi
                RigaVera = LineInput(KAnal)
                VarStringa = Left(RigaVera, 12)
                VarInt = Val(VarStringa)
                VarStringa = Right(RigaVera, 12)
                Sovracc1V(VarInt) = Val(VarStringa)
                Sovracc2V(VarInt) = Val(VarStringa)
            Next I
            For I = 1 To NrElem
                VarReale3 = Math.Abs(Sovracc1V(I))
                If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
            Next I
            If MaxSovraccV = 0 Then GoTo FinDatiNuovaVersione
            VisCarichi = "SI"
            GoTo FinDatiNuovaVersione
        End If
        'Versione OLD
        InputStringa = LineInput(KAnal)
        NrElemCarichi = Val(InputStringa)
        '
        RigaChiara = LineInput(KAnal)
        RigaVera = LineInput(KAnal)
        For I = 1 To NrElemCarichi
            InputStringa = LineInput(KAnal)
            VarStringa = Left(InputStringa, 12)
            VarInt = Val(VarStringa)
            VarStringa = Right(InputStringa, 12)
            Sovracc1V(VarInt) = Val(VarStringa)
            Sovracc2V(VarInt) = Val(VarStringa)
        Next I
        For I = 1 To NrElem
            VarReale3 = Math.Abs(Sovracc1V(I))
            If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
        Next I
        If MaxSovraccV = 0 Then GoTo FinDatiNuovaVersione
        VisCarichi = "SI"
        '-----------------------------------------------------------------------------------------------
FinDatiNuovaVersione:
        FileClose()
        ReDim ElSegnato(NrElem + 1)
        ReDim PtoSegnato(NrPunti + 1)
        ' The maxima are recomputed from scratch over all four load arrays, so the partial maxima
        ' found in the branches above do not carry over. Example: loads of -15 and 8 give
        ' MaxSovraccV = 15; with no horizontal loads MaxSovraccH is 0, which is then replaced by
        ' 1.
        MaxSovraccV = 0
        MaxSovraccH = 0
        For I = 1 To NrElem
            VarReale3 = Math.Abs(Sovracc1V(I))
            If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
            VarReale3 = Math.Abs(Sovracc2V(I))
            If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
            VarReale3 = Math.Abs(Sovracc1H(I))
            If MaxSovraccH < VarReale3 Then MaxSovraccH = VarReale3
            VarReale3 = Math.Abs(Sovracc2H(I))
            If MaxSovraccH < VarReale3 Then MaxSovraccH = VarReale3
        Next I
        VisCarichi = "NO"
        If MaxSovraccH <> 0 Or MaxSovraccV <> 0 Then VisCarichi = "SI"
        '
        If MaxSovraccV = 0 Then MaxSovraccV = 1
        If MaxSovraccH = 0 Then MaxSovraccH = 1
        '
        ReDim PtoSegnato(NrPunti + 1)
        ' Large meshes hide detail. Above 600 elements the mesh, node, number and constraint
        ' layers are switched off, and above 750 the soil layer is switched on as well. FALDA is
        ' stored as NO or SI here, whereas ApriDatiPendio stores N or Y.
        If NrElem > 750 Then
            VisSuoli = "SI"
            VisMesh = "NO"
            VisNodi = "NO"
            VisVincoli = "NO"
        End If

        '
        If TipologiaFalda = 0 Then
            FALDA = "NO"
        Else
            FALDA = "SI"
        End If
        '
        If NrElem > 600 Then
            VisMesh = "NO"
            VisNodi = "NO"
            VisNumElementi = "NO"
            VisNumNodi = "NO"
            VisVincoli = "NO"
        End If
        '
        'Apri file CONT02.txt  per avere maggiorazioni fattore di sicurezza e 
        ' spostamenti massimi per visualizzazione
        '
        FileOffset = CurDir() & "\Cont02.txt"
        ' Cont02.txt is read again with the same layout as at the start, so SafetyFactors,
        ' MaxDispl, NrIterations and the display scale are refreshed after the model has been
        ' loaded.
        NomeFileDatiPendio = FileOffset
        KAnal = FreeFile()
        FileOpen(KAnal, FileOffset, OpenMode.Input)
        '
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)

        For I = 1 To 11

            VarReale = LineInput(KAnal)
            SafetyFactors(I) = VarReale
        Next I
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa
        For I = 1 To 11

            VarReale = LineInput(KAnal)
            MaxDispl(I) = VarReale

            If MaxDisplacement < MaxDispl(I) Then MaxDisplacement = MaxDispl(I)

        Next I
        FattScalaSpost = (Principale.Height / 7.5) / MaxDisplacement
        '
        VarReale = MaxDisplacement * FattScalaSpost
        If VarReale > 80 Then
            FattScalaSpost = 80 / MaxDisplacement
        End If
        '
        '
        InputStringa = LineInput(KAnal)
        RigaVera = InputStringa
        InputStringa = LineInput(KAnal)
        VarStringa = InputStringa

        For I = 1 To 11

            VarInt = LineInput(KAnal)
            NrIterations(I) = VarInt
            If VarInt = 0 Then
                FaseUlt = I - 1
                Exit For
            End If
        Next I

        FileClose()
        '
        MaxDispl0 = MaxDispl(1) 'Trasferisco posizione deformata iniziale per deltaU

        ' MaxDispl0 keeps the first phase's maximum displacement as the reference. A FaseUlt of 0,
        ' whether from a leading zero count or from no earlier value, is taken to mean all 11
        ' phases.
        If FaseUlt = 0 Then FaseUlt = 11 '28 Marzo 2007
        '
        '

    End Sub
    ''' <summary>
    ''' Loads a slope model into the module's mesh, strata, load and result fields, from a .FEM file
    ''' chosen by the user or from FileAperto when it holds anything other than Nullo. The first
    ''' line selects the layout: OLD, 2012 or 2013. The 2013 layout adds a criterion line and four
    ''' peak values per stratum. Both newer layouts add element types, four-component surcharges, an
    ''' equation list and an earthquake section. OLD files instead derive SubmergedSoil from unit
    ''' weights and read single vertical loads. A common tail then recomputes the load maxima and
    ''' sets the display flags.
    ''' </summary>
    Public Sub ApriDatiPendio(ArchivioPendio)
        Dim KK1 As String
        Dim KK2 As String
        Dim I, J As Integer, VarStringa As String, VarReale, VarReale3 As Single
        Dim InputStringa As String, VarInt As Integer, KAnal As Integer, KInt As Integer, NrEq As Integer
        Dim Coesione() As String, AngAttrito As String
        Dim Phi1(), Psi1(), Coe1(), EY1() As Object
        Dim X1Eq(), Y1Eq() As Single
        Dim EarthQuake, StringaTitolo, VisMeshIniziale As String
        Dim VersioneInput As String

        ' A blank ArchivioPendio ends the whole application through End instead of returning.
        If ArchivioPendio = "" Then End

        MaxSovraccV = 0
        MaxSovraccH = 0
        'Scegliere Archivio Input/Output dei dati
        '
        If FileAperto <> "Nullo" Then GoTo ScegliFile
        '
        Dim Fm As OpenFileDialog = New OpenFileDialog()
        ' Only FileName decides what happens next. When it is empty, as after a cancel, control
        ' goes to the common tail, which still closes files and recomputes the flags from whatever
        ' arrays are already loaded.
        Fm.InitialDirectory = CurDir()
        Fm.Filter = "FEM files (*.FEM)|*.FEM|All files (*.*)|*.*"
        Fm.FilterIndex = 1
        Dim PathAtt As String
        If Fm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

        End If
        PathAtt = Fm.FileName
        If PathAtt = "" Then GoTo Fineapripendenza
        Dim Zz As Integer
        Zz = Len(PathAtt)
        ' Memorabilia drops the last four characters, that is the dot and a three-letter
        ' extension; for example, C:\Pendii\Pendio.FEM gives C:\Pendii\Pendio.
        Memorabilia = Left(PathAtt, Zz - 4)
        FileAperto = PathAtt
ScegliFile:
        '
        If FileAperto <> "Nullo" Then
            PathAtt = FileAperto
        End If
        If PathAtt = "" Then GoTo Fineapripendenza
        ARCHIVIO = PathAtt
        KAnal = FreeFile()
        FileOpen(KAnal, PathAtt, OpenMode.Input)
        '
        'NOW WE READ THE DATA
        '
        Dim RigaChiara, RigaVera, StringaRiconoscimento As String
        '
        Dim ProveNumeriche As Double

        InputStringa = LineInput(KAnal)
        '
        StringaRiconoscimento = Left(InputStringa, 20)
        '
        VersioneInput = "OLD"
        ' A line starting with 12 dashes, or one matching no known marker, is read as OLD.
        If Left(StringaRiconoscimento, 12) = "------------" Then VersioneInput = "OLD"
        If StringaRiconoscimento = "_FEA_Slope_2012_____" Then VersioneInput = "2012"
        If StringaRiconoscimento = "_FEA_Slope_2013_____" Then VersioneInput = "2013"
        RigaVera = LineInput(KAnal)

        ' Both branches consume five more lines after the second, so they meet at
        ' ApriDatiNuovaVersione on the NrEquaz line. Only the OLD branch copies the second line
        ' into ARCHIVIO; for the newer layouts ARCHIVIO keeps the chosen path.
        If VersioneInput = "OLD" Then
            ' Is Obsolete
            ARCHIVIO = RigaVera
            '
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            GoTo ApriDatiNuovaVersione
        End If
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarReale = Val(InputStringa)
        If VarReale <> 0 Then
            ProveNumeriche = VarReale
        End If
        VarInt = LineInput(KAnal)
        InputStringa = LineInput(KAnal)

ApriDatiNuovaVersione:
        VarInt = LineInput(KAnal)
        NrEquaz = VarInt

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        SATURAZIONE = InputStringa

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ResultsDisponibili = InputStringa

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        TipoTensioniAgenti = InputStringa
        KK1 = InputStringa

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        TipoTensioniResistenti = InputStringa
        KK2 = InputStringa

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        TipoCalc = InputStringa

        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IFosEffettivo = VarInt
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)

        TipologiaFalda = VarInt

        RigaChiara = LineInput(KAnal)

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrStrati = VarInt
        ReDim MatElem(NrStrati + 1)
        ReDim MatRilevato(NrStrati + 1)
        ReDim Gamat(NrStrati + 1)
        ReDim Gama1(NrStrati + 1)
        ReDim SubmergedSoil(NrStrati + 1)
        ReDim Phi(NrStrati + 1)
        ReDim Psi(NrStrati + 1)
        ReDim Coe(NrStrati + 1)
        ReDim Mu(NrStrati + 1)
        ReDim EY(NrStrati + 1)
        ReDim ColElem(NrStrati + 1)
        ReDim MostraSTR(NrStrati + 1)


        ReDim Coesione(NrStrati + 1)


        ReDim Phi1(NrStrati + 1)
        ReDim Psi1(NrStrati + 1)
        ReDim Coe1(NrStrati + 1)
        ReDim EY1(NrStrati + 1)

        InputStringa = LineInput(KAnal)
        ' A negative material number marks a submerged stratum. For example, -3 is stored as
        ' MatElem 3 with SubmergedSoil -1, while 3 gives SubmergedSoil 0.
        For I = 1 To NrStrati
            InputStringa = LineInput(KAnal)
            VarInt = Val(InputStringa)
            MatElem(I) = VarInt
            SubmergedSoil(I) = 0
            If VarInt < 0 Then
                MatElem(I) = 0 - VarInt
                SubmergedSoil(I) = -1
            End If

            Coesione(I) = "MOHR-COULOMB"
            ' Only 2013 files carry the criterion line before the unit weights; other layouts keep
            ' MOHR-COULOMB for every stratum.
            If VersioneInput <> "2012" And VersioneInput <> "OLD" Then
                'Riga che indica se angolo di attrito e coesione sono Picco oppure Residui
                RigaVera = LineInput(KAnal)
                Coesione(I) = RigaVera
            End If


            InputStringa = LineInput(KAnal)
            Gamat(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Gama1(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Phi(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Psi(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Coe(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Mu(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            EY(I) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            ColElem(I) = InputStringa
            If ColElem(I) = "Ciano" Then ColElem(I) = "Cyan"
            If ColElem(I) = "Giallo" Then ColElem(I) = "Yellow"
            If ColElem(I) = "Arancio" Then ColElem(I) = "Orange"
            If ColElem(I) = "Rosso" Then ColElem(I) = "Red"
            If ColElem(I) = "Marrone" Then ColElem(I) = "Brown"
            If ColElem(I) = "Verde" Then ColElem(I) = "Green"
            If ColElem(I) = "Blu" Then ColElem(I) = "Blue"
            If ColElem(I) = "Viola" Then ColElem(I) = "Violet"
            If ColElem(I) = "Magenta" Then ColElem(I) = "Magenta"
            If ColElem(I) = "Bianco" Then ColElem(I) = "White"
            If ColElem(I) = "Grigio" Then ColElem(I) = "Gray"
            'NEW VERSION 2012
            If VersioneInput = "2012" Or VersioneInput = "OLD" Then GoTo ProssimoStrato
            'Read parameters at peak
            VarReale = LineInput(KAnal)
            Phi1(I) = VarReale
            '
            VarReale = LineInput(KAnal)
            Psi1(I) = VarReale
            '
            VarReale = LineInput(KAnal)
            Coe1(I) = VarReale
            '
            VarReale = LineInput(KAnal)
            EY1(I) = VarReale

ProssimoStrato:
        Next I
        'Rif. Strati

        AngAttrito = "UNICO"

        ' AngAttrito becomes MULTIPLO as soon as two neighbouring strata carry different criterion
        ' labels. In that case five more lines follow the strata block and are skipped.
        For I = 1 To NrStrati
            If I <> 1 Then
                If Coesione(I) <> Coesione(I - 1) Then AngAttrito = "MULTIPLO"
            End If
        Next I

        RigaChiara = LineInput(KAnal)
        If AngAttrito = "UNICO" Then GoTo ProssimoInput1
        'Guadagna coe
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        'Coe Attrito
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        RigaChiara = LineInput(KAnal)
ProssimoInput1:
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrElem = VarInt

        '
        ReDim TipoEl(NrElem + 1)
        ReDim Sovracc1V(NrElem + 1)
        ReDim Sovracc1H(NrElem + 1)
        ReDim Sovracc2V(NrElem + 1)
        ReDim Sovracc2H(NrElem + 1)

        ReDim Elem(NrElem + 1, 9)
        ReDim MatElem(NrElem + 1)
        ReDim Steering(NrElem + 1, 17)

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ' TipoEl is set to 0 here; for non-OLD files, the element-type list read after the strata
        ' visibility values then replaces these zeros.
        For I = 1 To NrElem
            ElementoSegnato = I
            VarInt = LineInput(KAnal)
            TipoEl(I) = VarInt
            TipoEl(I) = 0
            For J = 1 To 8
                VarInt = LineInput(KAnal)
                Elem(I, J) = VarInt
            Next J
            VarInt = LineInput(KAnal)
            MatElem(I) = VarInt
            'Fictitious Elememts 8 9 or 9 and 10
            RigaChiara = LineInput(KAnal)
        Next I
        RigaChiara = LineInput(KAnal)

        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        NrPunti = VarInt


        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        ReDim XP(NrPunti + 1)
        ReDim YP(NrPunti + 1)
        ReDim Liberta(NrPunti + 1, 3)

        ' ProveNumeriche holds each coordinate as a Double before it is narrowed to Single in XP
        ' and YP.
        For I = 1 To NrPunti
            VarInt = LineInput(KAnal)
            ProveNumeriche = LineInput(KAnal)
            XP(I) = ProveNumeriche
            ProveNumeriche = LineInput(KAnal)
            YP(I) = ProveNumeriche
            VarInt = LineInput(KAnal)
            Liberta(I, 1) = VarInt
            VarInt = LineInput(KAnal)
            Liberta(I, 2) = VarInt
            RigaChiara = LineInput(KAnal)
        Next I

        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IFOS = VarInt

        ReDim FOS(IFOS + 1)

        InputStringa = LineInput(KAnal)
        For I = 1 To IFOS
            VarInt = LineInput(KAnal)
            ProveNumeriche = LineInput(KAnal)
            FOS(I) = ProveNumeriche


            RigaChiara = LineInput(KAnal)
        Next I


        InputStringa = LineInput(KAnal)
        ProveNumeriche = LineInput(KAnal)
        FS = ProveNumeriche
        InputStringa = LineInput(KAnal)
        VarInt = LineInput(KAnal)
        IterazioneFinale = VarInt
        ITS = VarInt
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)

        ' MostraSTR receives one integer per stratum. Unlike Apridati0FEMFEA, this reader leaves
        ' IViStrati untouched.
        ReDim MostraSTR(NrStrati + 1)

        For I = 1 To NrStrati

            VarInt = LineInput(KAnal)
            MostraSTR(I) = VarInt

        Next I

        RigaChiara = LineInput(KAnal)
        '
        If VersioneInput = "OLD" Then GoTo ITSOLDVERITA
        InputStringa = LineInput(KAnal)
        ' Element types come one per line, in element order.
        For I = 1 To NrElem
            InputStringa = LineInput(KAnal)
            TipoEl(I) = Val(InputStringa)
        Next I
        KInt = 1
        RigaVera = LineInput(KAnal)
        RigaChiara = LineInput(KAnal)
        InputStringa = LineInput(KAnal)
        VarInt = Val(InputStringa)
        NrElemCarichi = VarInt


        InputStringa = LineInput(KAnal)
        ' Each load record holds the element number, two horizontal values, two vertical values
        ' and a trailing line, stored at that element number. For example, element 12 with 0, 0,
        ' -20, -20 sets Sovracc1V(12) and Sovracc2V(12) to -20.
        For I = 1 To NrElemCarichi
            InputStringa = LineInput(KAnal)
            VarInt = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Sovracc1H(VarInt) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Sovracc2H(VarInt) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Sovracc1V(VarInt) = Val(InputStringa)

            InputStringa = LineInput(KAnal)
            Sovracc2V(VarInt) = Val(InputStringa)

            RigaChiara = LineInput(KAnal)
        Next I
        '

        RigaChiara = LineInput(KAnal)

        ' Node extents are computed only on this path. OLD files jump past this block and keep the
        ' extents from any earlier load.
        XMinPendio = 1000000
        XMaxPendio = -XMinPendio
        YMinPendio = XMinPendio
        YMaxPendio = -XMinPendio
        For I = 1 To NrPunti
            If XP(I) > XMaxPendio Then XMaxPendio = XP(I)
            If YP(I) > YMaxPendio Then YMaxPendio = YP(I)
            If XP(I) < XMinPendio Then XMinPendio = XP(I)
            If YP(I) < YMinPendio Then YMinPendio = YP(I)
        Next I
        InputStringa = LineInput(KAnal)

        InputStringa = LineInput(KAnal)

        ' Each equation entry holds an index, an x and a y. They go into the local X1Eq and Y1Eq
        ' at the index read, which must be at most NrPunti + 1. Both arrays are resized again to
        ' zeros later in this routine.
        NrEq = Val(InputStringa)
        ReDim X1Eq(NrPunti + 1), Y1Eq(NrPunti + 1)

        InputStringa = LineInput(KAnal)

        For I = 1 To NrEq
            InputStringa = LineInput(KAnal)
            VarInt = Val(InputStringa)
            InputStringa = LineInput(KAnal)

            X1Eq(VarInt) = Val(InputStringa)
            InputStringa = LineInput(KAnal)

            Y1Eq(VarInt) = Val(InputStringa)

            RigaChiara = LineInput(KAnal)
        Next I
        InputStringa = LineInput(KAnal)
        EarthQuake = "N"
        ' No_EarthQuake, or any unrecognised text, ends the reading. EarthQuake_Parameters is
        ' followed by 18 lines that are skipped.
        If InputStringa = "No_EarthQuake" Then GoTo Fineapripendenza
        If InputStringa = "EarthQuake_Parameters" Then

            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            InputStringa = LineInput(KAnal)
            '
            EarthQuake = "Y"
            GoTo Fineapripendenza
        End If
        GoTo Fineapripendenza
        'FINO QUI EQ
ITSOLDVERITA:
        ' OLD files carry no submerged flag in the material number, so it is inferred from the
        ' unit weights. A Gama1 of 0, or equal to Gamat, means not submerged; a Gama1 at least 6
        ' below Gamat means submerged. Example: Gamat 20 with Gama1 10 gives -1, while Gama1 16
        ' gives 0.
        For I = 1 To NrStrati
            SubmergedSoil(I) = 0
            If Gama1(I) = 0 Then GoTo ProssimoSt0
            If Gama1(I) = Gamat(I) Then GoTo ProssimoSt0
            If Gama1(I) <= (Gamat(I) - 6) Then
                SubmergedSoil(I) = -1
            End If

ProssimoSt0:
        Next I
        '
        InputStringa = LineInput(KAnal)

        NrElemCarichi = Val(InputStringa)
        RigaChiara = LineInput(KAnal)
        '
        '
        InputStringa = LineInput(KAnal)
        '
        For I = 1 To NrElemCarichi
            'Modificato 12 Caratteri 20 Aprile 2004
            InputStringa = LineInput(KAnal)
            ' In these fixed-width rows, the first 12 characters hold the element number and the
            ' last 12 hold the vertical load, which is copied to both Sovracc1V and Sovracc2V.
            VarStringa = Left(InputStringa, 12)
            VarInt = Val(VarStringa)
            VarStringa = Right(InputStringa, 12)

            Sovracc1V(VarInt) = Val(VarStringa)
            Sovracc2V(VarInt) = Val(VarStringa)
        Next I
        For I = 1 To NrElem
            VarReale3 = Math.Abs(Sovracc1V(I))
            If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
        Next I
        If MaxSovraccV = 0 Then GoTo Fineapripendenza


        VisCarichi = "SI"
        '
Fineapripendenza:
        FileClose()
        '
        ReDim ElSegnato(NrElem + 1)
        ReDim PtoSegnato(NrPunti + 1)
        '
        StringaTitolo = "FEA Slope - 2013 - Finite Element Analysis of Slopes - Input //  " & FileSemplice
        VisMeshIniziale = "SI"
        '
        MaxSovraccV = 0
        ' All four load arrays are scanned again, so the maxima found in the branches above are
        ' replaced. A zero maximum then becomes 1 to keep divisions by it finite.
        MaxSovraccH = 0
        '
        For I = 1 To NrElem
            VarReale3 = Math.Abs(Sovracc1V(I))
            If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
            VarReale3 = Math.Abs(Sovracc2V(I))
            If MaxSovraccV < VarReale3 Then MaxSovraccV = VarReale3
            VarReale3 = Math.Abs(Sovracc1H(I))
            If MaxSovraccH < VarReale3 Then MaxSovraccH = VarReale3
            VarReale3 = Math.Abs(Sovracc2H(I))
            If MaxSovraccH < VarReale3 Then MaxSovraccH = VarReale3
        Next I
        '
        VisCarichi = "NO"
        If MaxSovraccH <> 0 Or MaxSovraccV <> 0 Then VisCarichi = "SI"
        '
        If MaxSovraccV = 0 Then MaxSovraccV = 1
        If MaxSovraccH = 0 Then MaxSovraccH = 1
        '
        ReDim Y1Eq(NrPunti + 1)
        ReDim X1Eq(NrPunti + 1)
        ReDim PtoSegnato(NrPunti + 1)
        '
        VisSuoli = "SI"
        '
        VisMesh = "SI"
        VisNodi = "NO"
        VisVincoli = "NO"
        ' Nodes are shown when node 7 of the last element is not the highest node number. Above
        ' 2050 elements, the mesh and nodes are hidden regardless.
        If Elem(NrElem, 7) <> NrPunti Then
            VisSuoli = "SI"
            VisMesh = "SI"
            VisNodi = "SI"
        End If


        '
        '
        If NrElem > 2050 Then VisMesh = "NO"
        If NrElem > 2050 Then VisNodi = "NO"
        '
        If TipologiaFalda = 0 Then
            FALDA = "N"
        Else
            FALDA = "Y"
        End If
        '
    End Sub
    Public Sub ApriDatiSteering()
    End Sub
    ''' <summary>
    ''' Undoes CoordDaSlopeADis: removes the drawing offset, divides by FattScalaDis, and flips y
    ''' because drawing y grows downward. Example: with OffsX 50, OffsY 400 and FattScalaDis 10,
    ''' drawing point (80, 380) gives slope point (3, 2).
    ''' </summary>
    Public Sub CoordDaDisASlope(XDis, YDis, ByRef XSlope, ByRef YSlope)

        XSlope = (XDis - OffsX) / FattScalaDis
        YSlope = -(YDis - OffsY) / FattScalaDis

    End Sub
    ''' <summary>
    ''' Scales slope units by FattScalaDis, flips y and adds the offsets. With the values from
    ''' CoordDaDisASlope, slope point (3, 2) maps back to (80, 380).
    ''' </summary>
    Public Sub CoordDaSlopeADis(XSlope, YSlope, ByRef XDis, ByRef YDis)

        XDis = XSlope * FattScalaDis + OffsX
        YDis = -YSlope * FattScalaDis + OffsY

    End Sub
    Public Sub CoordAggiorna(XOld, YOld, ByRef XNew, ByRef YNew, offsetX, offsetY, fattsc)
        XNew = XOld
        YNew = YOld
    End Sub
    ''' <summary>
    ''' Finds where the line y = m1 x + q1 crosses the outline of element Elemento. It walks the
    ''' edges between consecutive nodes 1 to 7 and then from node 7 back to node 1. The first
    ''' crossing goes to XX1, YY1 and the second to XX2, YY2, after which the walk stops. A point
    ''' that is not found stays at -10000.
    ''' </summary>
    Public Sub QuadLinea(Elemento, m1, q1, ByRef XX1, ByRef YY1, ByRef XX2, ByRef YY2)

        Dim PrimoPotX, PrimoPotY, QuartoPotX, QuartoPotY As Single
        Dim I As Integer, Xq, Yq, Xt, KST, KSQ As Single
        Dim VarReale1, VarReale2 As Single, VarReale3 As Single
        ' The value -10000 marks an unset point; the X plus Y test against -19999 is true only
        ' while both coordinates still hold it.
        PrimoPotX = -10000
        PrimoPotY = PrimoPotX
        QuartoPotX = PrimoPotX
        QuartoPotY = PrimoPotX
        For I = 1 To 7
            Xq = XP(Elem(Elemento, I))
            Yq = YP(Elem(Elemento, I))
            If I < 7 Then VarReale1 = XP(Elem(Elemento, I + 1))
            If I < 7 Then VarReale2 = YP(Elem(Elemento, I + 1))
            If I = 7 Then VarReale1 = XP(Elem(Elemento, 1))
            If I = 7 Then VarReale2 = YP(Elem(Elemento, 1))
            ' For a sloped edge, the crossing x solves m1 x + q1 = s x + t, where s is the edge
            ' slope and t its intercept. Example: edge (0,0)-(2,2) has s 1 and t 0; the line y =
            ' -x + 2 gives x = (0 - 2) / (-1 - 1) = 1 and y = 1. A vertical edge takes its own x
            ' instead.
            If VarReale1 - Xq <> 0 Then
                VarReale3 = (VarReale2 - Yq) / (VarReale1 - Xq)
                Xt = Yq - VarReale3 * Xq
                KST = (Xt - q1) / (m1 - VarReale3)
                KSQ = m1 * KST + q1
            Else
                KST = Xq
                KSQ = m1 * KST + q1
            End If
            '
            'QUATTRO CASI:
            '
            If KST < Xq And KST < VarReale1 Then GoTo ProssimoQL
            ' A crossing counts only if it lies within both the x range and the y range spanned by
            ' the edge's two end nodes. Each of the four tests rejects one side.
            If KST > Xq And KST > VarReale1 Then GoTo ProssimoQL
            If KSQ < Yq And KSQ < VarReale2 Then GoTo ProssimoQL
            If KSQ > Yq And KSQ > VarReale2 Then GoTo ProssimoQL
            If PrimoPotX + PrimoPotY < -19999 Then
                PrimoPotX = KST
                PrimoPotY = KSQ
            Else
                QuartoPotX = KST
                QuartoPotY = KSQ
                GoTo FinecicloQL
            End If
ProssimoQL:
        Next I

FinecicloQL:
        XX1 = PrimoPotX
        YY1 = PrimoPotY
        XX2 = QuartoPotX
        YY2 = QuartoPotY
    End Sub
    ''' <summary>
    ''' Writes a plain-text summary of the loaded model to SynthOutput_&lt;base&gt;_FEM.Text in the
    ''' current directory and opens it in Notepad. The summary lists counts, the stress-analysis
    ''' types, the reduction factors, iteration counts and relative displacements of every phase
    ''' with iterations, the safety factor, and one line of properties per stratum. All values come
    ''' from module fields filled by a loader and by Cont02.txt.
    ''' </summary>
    Public Sub ScriviOutputSintetico()
        Dim Separatore As String
        Separatore = "     -------------------------------------------------------------------------------------"
        Dim LineaKKK, BaseStringa As String, Cnt As Single, I As Integer
        Dim VarReale As Single
        Cnt = 0
        '
        Cnt = Cnt + 1
        LineaKKK = FileSemplice
        ' Finds the first "." in FileSemplice, and the base name is everything before it (the whole
        ' name when it has none). Example: "Pendio.FEM" stops at Cnt = 7 and gives
        ' "SynthOutput_Pendio_FEM.Text".
        Do
            LineaKKK = Left(FileSemplice, Cnt)

            If Right(LineaKKK, 1) = "." Or Cnt > Len(FileSemplice) Then Exit Do
            Cnt = Cnt + 1
        Loop
        LineaKKK = Left(LineaKKK, Cnt - 1)
        '
        '
        BaseStringa = "SynthOutput_" & LineaKKK & "_FEM.Text"
        ' A StreamWriter given a file name creates or overwrites that file. Using closes it before
        ' Notepad starts, so the text is complete when shown.
        Using writer As New System.IO.StreamWriter(BaseStringa)
            writer.WriteLine(Separatore)
            writer.WriteLine(" ")
            LineaKKK = "     © EXAMPLE ENGINEERING LAB - 2012"
            writer.WriteLine(LineaKKK)
            LineaKKK = "     ROUTINE FEA SLOPE"
            writer.WriteLine(LineaKKK)
            LineaKKK = "     FINITE ELEMENT ANALYSIS OF SLOPES"
            writer.WriteLine(LineaKKK)
            LineaKKK = "     FAILURE CRITERION MOHR-COULOMB WITH DILATANCY"
            writer.WriteLine(LineaKKK)
            '
            writer.WriteLine(" ")

            ' DateString has the form MM-dd-yyyy; taking characters 3-4, then 0-1, then 6-9
            ' rearranges it to dd-MM-yyyy.
            LineaKKK = "     DATE OF ANALYSIS              :  " & DateString(3) & DateString(4) & "-" & DateString(0) & DateString(1) & "-" & DateString(6) & DateString(7) & DateString(8) & DateString(9)
            writer.WriteLine(LineaKKK)
            '
            LineaKKK = "     NR. OF NODES                   :  " & Str(NrPunti)
            writer.WriteLine(LineaKKK)
            LineaKKK = "     NR. OF PLANE 8-NODED ELEMENTS   :  " & Str(NrElem)
            writer.WriteLine(LineaKKK)
            LineaKKK = "     NR. OF SOIL STRATA               :  " & Str(NrStrati)
            writer.WriteLine(LineaKKK)
            LineaKKK = "     TYPE OF STRESS ANALYSIS - ACTIONS :  " & TipoTensioniAgenti & "  RESISTANCE: " & TipoTensioniResistenti
            writer.WriteLine(LineaKKK)
            '
            LineaKKK = "     SEISMIC ACCELERATIONS              :  a/g H = 0.00 a/g V =  0.00"
            writer.WriteLine(LineaKKK)
            '
            LineaKKK = ""
            '
            writer.WriteLine(" ")
            '
            For I = 1 To IFOS
                Dim Faktu3 As String
                Faktu3 = ""
                ' Phases with zero iterations are left out of every list below. Each factor is
                ' shown with two integer and three decimal digits, so 1.25 appears as 01.250.
                If NrIterations(I) <> 0 Then Faktu3 = " " & Format(FOS(I), "00.000")
                LineaKKK = LineaKKK & Faktu3
            Next I

            LineaKKK = "     APPLIED STRENGHT REDUCTION FACTORS (SRF  =  " & LineaKKK
            writer.WriteLine(LineaKKK)

            LineaKKK = "     NR. OF PERFORMED ITERATIONS BEFORE       =  "
            Dim Faktu5 As String
            For I = 1 To IFOS

                Faktu5 = ""
                ' Counts are padded to six digits, so 37 appears as 000037.
                If NrIterations(I) <> 0 Then Faktu5 = Format(NrIterations(I), "000000") & " "
                LineaKKK = LineaKKK & Faktu5
            Next I
            writer.WriteLine(LineaKKK)
            LineaKKK = "     MAX RELATIVE DISPLACEMENTS (cm) = "
            Dim Faktu6 As String
            For I = 1 To IFOS

                Faktu6 = ""
                Dim VarSpox As Single
                ' Displacements are taken relative to phase 1 and multiplied by 100 for the
                ' centimetre label. For example, 0.0125 against 0.0100 prints 00.250.
                VarSpox = (MaxDispl(I) - MaxDispl(1)) * 100
                If NrIterations(I) <> 0 Then Faktu6 = Format(VarSpox, "00.000") & " "
                LineaKKK = LineaKKK & Faktu6
            Next I
            writer.WriteLine(LineaKKK)
            writer.WriteLine(" ")


            '
            Dim Idx As Integer = IFOS - 1
            ' The reported factor is the second-last FOS entry, for example FOS(4) when IFOS is 5.
            ' With a single entry, FOS(1) is used.
            If IFOS = 1 Then Idx = 1
            LineaKKK = "     ACTUAL SLOPE SAFETY FACTOR      = " & Str(FOS(Idx))
            writer.WriteLine(LineaKKK)
            '
            writer.WriteLine(" ")
            writer.WriteLine(Separatore)
            writer.WriteLine(" ")
            LineaKKK = "     GEOTECHNICAL DATA         "
            '
            writer.WriteLine(LineaKKK)
            writer.WriteLine(" ")
            LineaKKK = "     SOIL   GAMA      GAMA     COHE      PHI      DILAT.   YOUNG     POIS     Color"
            '
            writer.WriteLine(LineaKKK)
            LineaKKK = "     TYPE   EFF.      BULK     (KPa)     (°)      (°)      (MPa)         "
            '
            writer.WriteLine(LineaKKK)
            writer.WriteLine(" ")

            '
            Dim Faktu7 As String
            For I = 1 To NrStrati

                LineaKKK = "     "

                Faktu7 = Format(I, "####") & "   "
                If I > 9.5 Then Faktu7 = Format(I, "###") & "   "
                LineaKKK = LineaKKK & Faktu7 & "   "
                'SOIL   GAMA      GAMA     COHE      PHI      DILAT.   YOUNG     POIS     Color
                'TYPE   EFF.      BULK     (KPa)     (°)      (°)      (MPa)         "
                VarReale = Gama1(I)
                Faktu7 = Format(VarReale, "000.000") & "   "
                LineaKKK = LineaKKK & Faktu7
                '
                VarReale = Gamat(I)
                Faktu7 = Format(VarReale, "000.000")
                LineaKKK = LineaKKK & Faktu7 & "  "
                '
                VarReale = Coe(I)
                Faktu7 = Format(VarReale, "000.000")
                LineaKKK = LineaKKK & Faktu7 & "   "
                '
                VarReale = Phi(I)
                Faktu7 = Format(VarReale, "000.000")
                LineaKKK = LineaKKK & Faktu7 & "  "
                '
                VarReale = Psi(I)
                Faktu7 = Format(VarReale, "000.000")
                LineaKKK = LineaKKK & Faktu7 & "  "
                '
                VarReale = EY(I) / 1000
                ' EY is divided by 1000 for the MPa column, so 25000 prints 025.000. The 000.000
                ' format pads to three integer digits and widens for larger values.
                Faktu7 = Format(VarReale, "000.000")
                LineaKKK = LineaKKK & Faktu7 & "   "
                '
                VarReale = Mu(I)
                Faktu7 = Format(VarReale, "000.000")
                LineaKKK = LineaKKK & Faktu7 & "  "
                '
                Faktu7 = ColElem(I)
                LineaKKK = LineaKKK & Faktu7
                writer.WriteLine(LineaKKK)
            Next I
            writer.WriteLine(" ")
            writer.WriteLine(Separatore)
            writer.WriteLine(" ")



        End Using
        '
        Dim Comando As String
        ' The quotes keep a path containing spaces as one argument.
        Comando = "notepad.exe """ & BaseStringa & """"
        ' Shell starts Notepad without waiting, so this routine returns while the editor is still
        ' open.
        Shell(Comando, AppWinStyle.NormalFocus)

    End Sub
    ''' <summary>
    ''' Copies the node coordinates of element Elemento into Coord(1..8, 1..2) and its steering row
    ''' Steering(Elemento, 1..16) into G(1..16); steering column 17 is not copied. Elem, XP, YP and
    ''' Steering must already be sized by a loader, and Elemento must lie within 1 to NrElem.
    ''' </summary>
    Public Sub Slogeo_2007(Elemento, ByRef Coord(,), ByRef G())
        'Reading all coordinates for the element, and localization of its position/

        Dim I, J As Integer


        ' G is cleared first, and then every entry from 1 to 16 is overwritten from Steering.
        For J = 1 To 16
            G(J) = 0
        Next J

        For I = 1 To 8
            J = 2 * (I - 1)
            Coord(I, 1) = XP(Elem(Elemento, I))
            Coord(I, 2) = YP(Elem(Elemento, I))
        Next I

        For J = 1 To 16
            G(J) = Steering(Elemento, J)
        Next J
    End Sub
End Module
