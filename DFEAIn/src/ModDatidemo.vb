''' <summary>
''' Holds the shared state of a slope finite-element model and moves it between text files.
''' ApridatiGEO reads a line-per-value .FEM file into the stratum, element, node, safety-factor,
''' load and seismic fields, then sets flags on FEAInput. Scrivi0FEMSteering numbers the free
''' degrees of freedom from LIBERTA and fills Steering, HalfBandWidth and NrEquaz. Scrivi0FEMFEA
''' then uses Steering and NrEquaz to turn element surcharges into freedom loads in 0FEM.FEA, so it
''' must run after the steering step. SalvaFileLegame and ApriFileLegame write and read the 1FEMBond
''' file, which holds the open file name and the options.
''' </summary>
Module ModDatidemo

#Region "GLOBALI STRINGHE"

    '-- LOG ------------------------------------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------------------------------

    '.. GLOBALI ..........................................................................................................
    Public FileAperto As String         'File Input Aperto: "Nullo" --> No file aperti       , "prova.fem" --> File aperto
    Public OpzCalc As String            'Opzione calcolo
    Public OpzInput As String           'Input Corrente. Vedi Menu opzioni Input
    Public OpzOut As String             'Output Corrente. Vedi Menu opzioni Output
    ''' <summary>
    ''' ApridatiGEO sets this from the first 20 characters of the file's first line: "2012", "2013",
    ''' or "OLD" for any other header. Only "2013" files carry the per-stratum criterion lines and
    ''' the four extra numeric lines per stratum.
    ''' </summary>
    Public Versione As String           'Source Ver. della input
    ''' <summary>
    ''' File name without its path, taken from the dialog. ApridatiGEO loads only when it is exactly
    ''' "DRY_SLOPE.FEM" or "GW_SLOPE.FEM".
    ''' </summary>
    Public FileSemplice As String
    ''' <summary>
    ''' Full path less its last four characters, e.g. "dati\DRY_SLOPE.FEM" (18 characters) becomes
    ''' "dati\DRY_SLOPE".
    ''' </summary>
    Public MEMORABILIA As String        'per salvataggi automatici..nome specifico di file
    Public Archivio As String           'archivio con tutto path
    Public ArchivioQui As String        'archivio lookup ciclico 
    ''' <summary>
    ''' Holds the bare file name from SafeFileName, not the full path.
    ''' </summary>
    Public ArchivioLastSaved As String  'archivio last salvato
    ''' <summary>
    ''' Copied verbatim from the input line that follows its label, with no parsing.
    ''' </summary>
    Public Saturazione As String
    Public ResultsDisponibili As String
    ''' <summary>
    ''' Also copied into FAGE, which Scrivi0FEMFEA writes as the acting stresses type.
    ''' </summary>
    Public TipoTensioniAgenti As String
    ''' <summary>
    ''' Also copied into FRESIS, which Scrivi0FEMFEA writes as the resisting stresses type.
    ''' </summary>
    Public TipoTensioniResistenti As String
    Public TipoCalc As String
    Public Azione As String
    '.. GLOBALI NUM ......................................................................................................
    Public GamaW As Single
    ''' <summary>
    ''' "Y" only after ApridatiGEO has read the whole seismic block. Scrivi0FEMFEA writes the
    ''' seismic block for "Y", the no-seismic tag for "N", and neither for any other value.
    ''' </summary>
    Public EaQuake As String
    ''' <summary>
    ''' This value and the seven after it are read from the file in this order and written to
    ''' 0FEM.FEA in the same order.
    ''' </summary>
    Public EaQuakeAccH As Single
    Public EaQuakeAccV As Single
    Public EaQuakeVERSOH As Integer
    Public EaQuakeVERSOV As Integer
    Public EaQuakeTop As Single
    Public EaQuakeBot As Single
    Public EaQuakeStTop As Single
    Public EaQuakeStBot As Single
    Public OldEaQuakeAccH As Single
    Public OldEaQuakeAccV As Single
    Public OldEaQuakeVERSOH As Integer
    Public OldEaQuakeVERSOV As Integer
    Public OldEaQuakeTop As Single
    Public OldEaQuakeBot As Single
    Public OldEaQuakeStTop As Single
    Public OldEaQuakeStBot As Single

    '-- FEA ------------------------------------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------------------------------

    '.. GLOBALI ..........................................................................................................
    Public Salvataggio As String                            '"Y"/"N"
    ''' <summary>
    ''' One colour name per stratum, 1-based. Italian names are turned into English ones on load,
    ''' and unknown names are kept as read.
    ''' </summary>
    Public ColElem() As String
    ''' <summary>
    ''' Read from the file's first-no-convergence entry. Scrivi0FEMFEA writes FOS(IFos) in that slot
    ''' instead of this value.
    ''' </summary>
    Public FS As Single
    ''' <summary>
    ''' Iteration limit read from the file; ApridatiGEO sets it equal to IterazioneFinale, and
    ''' Scrivi0FEMFEA writes it back.
    ''' </summary>
    Public ITS As Integer
    ''' <summary>
    ''' The value read from a newer-format file is discarded. Scrivi0FEMSteering computes this as
    ''' the largest gap between the lowest and highest nonzero freedom numbers of any single
    ''' element.
    ''' </summary>
    Public HalfBandWidth As Integer
    ''' <summary>
    ''' Read from the file's IFos entry. Scrivi0FEMFEA writes a fixed "1" in that slot, not this
    ''' value.
    ''' </summary>
    Public IfosEffettivo As Single
    ''' <summary>
    ''' Count read from the file. Scrivi0FEMFEA recounts it from the surcharge arrays, and
    ''' SalvaDatiGEO sets it to zero.
    ''' </summary>
    Public NrElemCarichi As Integer
    Public MaxCarUnif As Single
    Public NrElemCarTrap As Integer
    Public NrPuntiCarichi As Integer
    ''' <summary>
    ''' Number of distinct freedoms with a nonzero surcharge load, computed by Scrivi0FEMFEA.
    ''' </summary>
    Public NrLibertaCaricate As Integer
    '.. GLOBALI VETTORI  .................................................................................................
    Public MatRilevato() As Integer
    Public ElemCarichi() As Integer
    Public ElemCarTrapezi() As Integer
    Public PuntiForzati() As Integer
    Public CarElem(,) As Single
    Public TrapElem(,) As Single
    Public ForzePunti(,) As Single
    ''' <summary>
    ''' Indexed by stratum while the strata are read, then by element after the ReDim in
    ''' ApridatiGEO.
    ''' </summary>
    Public MatElem() As Integer
    ''' <summary>
    ''' One visibility index per stratum, written to 0FEM.FEA in stratum order.
    ''' </summary>
    Public MostraSTR() As Integer
    Public Gamat() As Single
    Public Gama1() As Single
    ''' <summary>
    ''' -1 marks a submerged stratum and 0 a dry one. Newer files set it from a negative material
    ''' code; OLD files set it from the unit weights.
    ''' </summary>
    Public SubmergedSoil() As Integer
    Public Phi() As Single
    Public Psi() As Single
    Public Coe() As Single
    Public Mu() As Single
    Public EY() As Single
    ''' <summary>
    ''' Safety factors 1..IFos, with index 0 unused.
    ''' </summary>
    Public FOS() As Single
    '-----------------------------------
    Public MinXNodi As Single              'minima X dei nodi
    Public MinYNodi As Single              'minima Y dei nodi
    '-----------------------------------
    Public XP() As Single
    Public YP() As Single
    '---- DEMO' -------------------------------------------------------------------------
    Public XPuntoImmesso() As Single
    Public YPuntoImmesso() As Single
    ''' <summary>
    ''' These four hold the bounding box of all nodes, computed only for non-OLD files; the start
    ''' values of plus or minus 1000000 are replaced by the first node.
    ''' </summary>
    Public XMinPendio As Single
    Public XMaxPendio As Single
    Public YMinPendio As Single
    Public YMaxPendio As Single
    '-------------------------------------------------------------------------------------
    Public ElementoSegnato As Integer               'elemento CORRENTE
    ''' <summary>
    ''' First read from the file, then replaced by Scrivi0FEMSteering with the highest freedom
    ''' number used by any element.
    ''' </summary>
    Public NrEquaz As Integer                         'dimensione del sistema
    Public NrStrati As Integer
    ''' <summary>
    ''' 0 gives Falda "N" in ApridatiGEO, and any other value gives "Y".
    ''' </summary>
    Public TipologiaFalda As Integer                                'tipologia della falda. Vedi specifica al Menu stato falda
    Public IFos As Integer
    Public IterazioneFinale As Integer
    Public IViStrati() As Integer
    ''' <summary>
    ''' Per element, columns 2j-1 and 2j hold the x and y freedom numbers of the element's j-th
    ''' node; 0 means the direction has no freedom.
    ''' </summary>
    Public Steering(,) As Integer      'gradi liberta`
    '---4------0FEM------------------------------------------------------------------------
    Public CaricoSuLiberta() As Single                        'dimensionata al numero di equazioni

#End Region

#Region "LETTURE e SCRITTURE"
    '----------------------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------------------------------
    'Lo stato 0 prefigura che prima di iniziare un lavoro ci sia un file apribile. Anche se vuoto,
    'sarebbe un file FEM vuoto senza elementi...ma apribile
    Public Sub ApridatiGEO(ByRef NomeDiUnFile) 'input file FEM specifico
        ' Reads the file in one pass with LineInput, mostly a label line followed by a value line.
        ' Every read must stay in file order, because one missing or extra read shifts all later
        ' values. NomeDiUnFile is not read: the path comes from FileAperto or from the dialog.
        ' Every exit passes through label 34, which closes the file, sets the window title and
        ' menus and recomputes the surcharge maxima.
        Dim ArchivioScelto As String
        'PER PULIZIA MEMORIA
        NumeroSalva = 0
        MaxSovraccV = 0
        MaxSovraccH = 0
        '---

        If FileAperto <> "Nullo" Then
            '---
        Else
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.InitialDirectory = CurDir()
            openFileDialog1.Filter = "FEM files (*.FEM)|*.FEM|" _
            & "All files (*.*)|*.*"
            openFileDialog1.FilterIndex = 1

            ' The result is not used. On cancel FileName is empty, so the empty-name test below
            ' jumps straight to 34 without opening a file.
            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                '

            End If
            ArchivioScelto = openFileDialog1.FileName
            ArchivioLastSaved = openFileDialog1.SafeFileName

            Dim xn As Integer
            xn = Len(ArchivioScelto)
            FileSemplice = openFileDialog1.SafeFileName
            If ArchivioScelto = "" Then
                GoTo 34
            End If
            ' Drops the four characters of ".FEM"; MEMORABILIA gets the remaining prefix.
            xn = xn - 4
            MEMORABILIA = Microsoft.VisualBasic.Left(ArchivioScelto, xn) 'per salvataggi automatici con nome specifico di file
            FileAperto = ArchivioScelto 'OK

        End If

        If FileAperto <> "Nullo" Then
            ArchivioScelto = FileAperto 'nome
        End If

        ' Only the two listed names pass. Any other name clears ArchivioScelto, and the test below
        ' skips to 34 without opening anything.
        If FileSemplice = "DRY_SLOPE.FEM" Then
            '--------------
        Else
            If FileSemplice = "GW_SLOPE.FEM" Then
                '-------------
            Else
                ArchivioScelto = ""
            End If
        End If

        If ArchivioScelto = "" Then
            GoTo 34

        End If

        'reset vars------------------

        Archivio = ArchivioScelto
        ArchivioQui = Archivio
        Azzera()
        Dim Lunghe As String
        Dim s As Single
        Dim xk As Integer
        Dim ValoreLetto As Double
        Dim LineaLetta As String
        Dim Separatore As String
        Dim i As Integer
        Dim j As Integer

        Dim Nf As Integer

        ' FreeFile gives an unused file number. This file stays open until FileClose at 34.
        Nf = FreeFile()
        FileOpen(Nf, ArchivioScelto, OpenMode.Input)
        LineaLetta = LineInput(Nf)

        ' Only the two exact 20-character tags select a newer layout. Anything else, dashes
        ' included, is read as OLD.
        Lunghe = Microsoft.VisualBasic.Left(LineaLetta, 20) 'fixed char1....20
        Versione = "OLD"
        If Microsoft.VisualBasic.Left(Lunghe, 12) = "------------" Then
            Versione = "OLD"

        End If

        If Lunghe = "_FEA_Slope_2012_____" Then
            Versione = "2012"
        End If
        If Lunghe = "_FEA_Slope_2013_____" Then
            Versione = "2013"
        End If

        LineaLetta = LineInput(Nf) 'File name con full path
        If Versione = "OLD" Then
            Archivio = LineaLetta

            LineaLetta = LineInput(Nf)

            LineaLetta = LineInput(Nf)

            LineaLetta = LineInput(Nf)

            LineaLetta = LineInput(Nf)

            LineaLetta = LineInput(Nf)

        Else
            LineaLetta = LineInput(Nf)
            LineaLetta = LineInput(Nf)
            LineaLetta = LineInput(Nf) 'Tolleranza %
            s = Val(LineaLetta)
            ' Val gives 0 for a blank or non-numeric line, so such a value leaves TOL unchanged.
            If s <> 0 Then
                TOL = s
            End If

            ' Assigning LineInput straight to an Integer converts implicitly, and unlike Val this
            ' throws on non-numeric text. The value is overwritten later by Scrivi0FEMSteering.
            xk = LineInput(Nf) 'Half_Band_Width
            LineaLetta = LineInput(Nf)
        End If

        xk = LineInput(Nf) 'Numero Equazioni
        NrEquaz = xk

        ' Each setting below is a label line followed by its value line; only the value is kept.
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        Saturazione = LineaLetta

        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        ResultsDisponibili = LineaLetta

        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        TipoTensioniAgenti = LineaLetta

        ' Kept under a second name because Scrivi0FEMFEA writes FAGE and FRESIS, not the Tipo
        ' fields.
        FAGE = LineaLetta

        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        TipoTensioniResistenti = LineaLetta

        FRESIS = LineaLetta

        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        TipoCalc = LineaLetta

        '-----------------
        'Ifos
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        IfosEffettivo = xk
        '-----------------

        ' -1/0/1  TIPOLOGIA FALDA
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        TipologiaFalda = xk

        Separatore = LineInput(Nf)
        LineaLetta = LineInput(Nf)

        'numero strati
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        NrStrati = xk


        ' All per-stratum arrays get NrStrati+1 slots and are used from index 1.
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

        ' The failure criterion arrays share the stratum indexing.
        ReDim Criterion(NrStrati + 1)
        ReDim ComprHB(NrStrati + 1)
        ReDim GSIHB(NrStrati + 1)
        ReDim miHB(NrStrati + 1)
        ReDim DHB(NrStrati + 1)

        'HEADER
        LineaLetta = LineInput(Nf)

        For i = 1 To NrStrati
            LineaLetta = LineInput(Nf)
            xk = Val(LineaLetta)
            MatElem(i) = xk
            SubmergedSoil(i) = 0
            ' A negative code marks a submerged stratum: a line of "-3" gives MatElem 3 and
            ' SubmergedSoil -1.
            If xk < 0 Then
                MatElem(i) = -xk
                SubmergedSoil(i) = -1

            End If
            MatRilevato(i) = MatElem(i)
            Criterion(i) = "MOHR-COULOMB"
            ' Only the 2013 layout carries a criterion line per stratum. Other layouts default
            ' every stratum to "MOHR-COULOMB".
            If Versione <> "2012" And Versione <> "OLD" Then
                LineaLetta = LineInput(Nf)
                Criterion(i) = LineaLetta
            End If
            LineaLetta = LineInput(Nf)
            Gamat(i) = Val(LineaLetta)
            LineaLetta = LineInput(Nf)
            Gama1(i) = Val(LineaLetta)

            LineaLetta = LineInput(Nf)
            Phi(i) = Val(LineaLetta)
            LineaLetta = LineInput(Nf)
            Psi(i) = Val(LineaLetta)

            LineaLetta = LineInput(Nf)
            Coe(i) = Val(LineaLetta)
            LineaLetta = LineInput(Nf)
            Mu(i) = Val(LineaLetta)

            LineaLetta = LineInput(Nf)
            EY(i) = Val(LineaLetta)

            LineaLetta = LineInput(Nf)

            ColElem(i) = LineaLetta

            ' Maps the Italian colour names to English; "Magenta" maps to itself and other names
            ' pass unchanged.
            If ColElem(i) = "Ciano" Then ColElem(i) = "Cyan"
            If ColElem(i) = "Giallo" Then ColElem(i) = "Yellow"
            If ColElem(i) = "Arancio" Then ColElem(i) = "Orange"
            If ColElem(i) = "Rosso" Then ColElem(i) = "Red"
            If ColElem(i) = "Marrone" Then ColElem(i) = "Brown"
            If ColElem(i) = "Verde" Then ColElem(i) = "Green"
            If ColElem(i) = "Blu" Then ColElem(i) = "Blue"
            If ColElem(i) = "Viola" Then ColElem(i) = "Violet"
            If ColElem(i) = "Magenta" Then ColElem(i) = "Magenta"
            If ColElem(i) = "Bianco" Then ColElem(i) = "White"
            If ColElem(i) = "Grigio" Then ColElem(i) = "Gray"

            'parametri del secondo criterio di rottura
            If Versione <> "2012" And Versione <> "OLD" Then

                s = LineInput(Nf)
                ComprHB(i) = s

                s = LineInput(Nf)
                GSIHB(i) = s

                s = LineInput(Nf)
                miHB(i) = s

                s = LineInput(Nf)
                DHB(i) = s
            End If
        Next i

        'UNICO O MULTIPLO?
        CriteriGEO = "UNICO"

        ' The result becomes "MULTIPLO" as soon as two neighbouring strata differ: criteria A, A,
        ' B give MULTIPLO. A single stratum stays "UNICO".
        For i = 1 To NrStrati
            If i = 1 Then
                'NIL
            Else

                If Criterion(i) <> Criterion(i - 1) Then
                    CriteriGEO = "MULTIPLO"
                End If
            End If
        Next

        Separatore = LineInput(Nf)
        ' Only a MULTIPLO file carries the GammaPendioHB and AltezzaPendioHB pairs and their
        ' separator. Reading them for a UNICO file would shift every later value.
        If CriteriGEO = "UNICO" Then
            'NIL

        Else
            'GammaPendioHB
            LineaLetta = LineInput(Nf)
            xk = LineInput(Nf)
            GammaPendioHB = xk

            'AltezzaPendioHB
            LineaLetta = LineInput(Nf)
            xk = LineInput(Nf)
            AltezzaPendioHB = xk

            Separatore = LineInput(Nf)


        End If

        'INPUT CONCLUSO

        LineaLetta = LineInput(Nf)
        CalcoloPronto = "NO"
        ' The Run menu item is enabled later only when this exact marker is present.
        If LineaLetta = "FINITE_ELEMENTS_READY" Then
            CalcoloPronto = "SI"

        End If

        'Legge dati topologici e proprieta` fisiche
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        NrElem = xk

        ' Per-element arrays are sized NrElem+1 and used from 1.
        ReDim TipoEl(NrElem + 1)
        ReDim Sovracc(NrElem + 1)


        ReDim Sovracc1V(NrElem + 1)
        ReDim Sovracc1H(NrElem + 1)
        ReDim Sovracc2V(NrElem + 1)
        ReDim Sovracc2H(NrElem + 1)

        'ELEM MAT
        LineaLetta = LineInput(Nf)
        ReDim ELEM(NrElem + 1, 9)

        ' MatElem is redimensioned from one entry per stratum to one per element. ReDim without
        ' Preserve drops the stratum values read above; MatRilevato keeps them.
        ReDim MatElem(NrElem + 1) 'riservate fem notazione
        ' The ReDim zeroes every steering entry. Scrivi0FEMSteering or ApriDatiSteering must fill
        ' them before Scrivi0FEMFEA distributes loads.
        ReDim Steering(NrElem + 1, 17)
        LineaLetta = LineInput(Nf)

        For i = 1 To NrElem
            ElementoSegnato = i
            xk = LineInput(Nf)
            TipoEl(i) = xk
            ' The value just read is replaced by 0. Newer layouts set the real values later in the
            ' visibility block.
            TipoEl(i) = 0
            ' Eight node numbers per element. The load code takes nodes 1-2-3, 3-4-5, 5-6-7 and
            ' 7-8-1 as the element's sides, with corners at the odd positions.
            For j = 1 To 8
                xk = LineInput(Nf)
                ELEM(i, j) = xk

            Next j

            xk = LineInput(Nf)
            MatElem(i) = xk

            Separatore = LineInput(Nf)
        Next i

        Separatore = LineInput(Nf)

        'NODI_DEFINITION 
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        NrPunti = xk
        LineaLetta = LineInput(Nf)

        LineaLetta = LineInput(Nf)
        ReDim XP(NrPunti + 1)
        ReDim YP(NrPunti + 1)
        ReDim CarPuntoV(NrPunti + 1)
        ReDim CarPuntoH(NrPunti + 1)

        ' Per node, column 1 is x and column 2 is y. Scrivi0FEMSteering gives a freedom number to
        ' each nonzero entry.
        ReDim LIBERTA(NrPunti + 1, 3)
        For i = 1 To NrPunti

            ' The node number on the file is discarded: position in the file sets the index, so
            ' nodes must be listed as 1..NrPunti.
            xk = LineInput(Nf)
            ValoreLetto = LineInput(Nf)
            XP(i) = ValoreLetto
            ValoreLetto = LineInput(Nf)
            YP(i) = ValoreLetto

            xk = LineInput(Nf)

            LIBERTA(i, 1) = xk
            xk = LineInput(Nf)
            LIBERTA(i, 2) = xk

            Separatore = LineInput(Nf)
        Next i

        Separatore = LineInput(Nf)

        'SET_OF_SAFETY_FACTORS
        LineaLetta = LineInput(Nf)

        'no di FOS
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        IFos = xk
        ' Sized from the count just read; an IFos of 0 leaves the loop empty.
        ReDim FOS(IFos + 1)

        LineaLetta = LineInput(Nf)
        For i = 1 To IFos
            xk = LineInput(Nf)
            ValoreLetto = LineInput(Nf)
            FOS(i) = ValoreLetto
            Separatore = LineInput(Nf)
        Next i
        'FOS_for_first_no_convergence 
        LineaLetta = LineInput(Nf)
        ValoreLetto = LineInput(Nf)
        FS = ValoreLetto
        'limit_NoIt_for_convergence 
        LineaLetta = LineInput(Nf)
        xk = LineInput(Nf)
        IterazioneFinale = xk
        ITS = xk

        Separatore = LineInput(Nf)


        LineaLetta = LineInput(Nf)

        ' Re-dimensioned again, which clears it before the per-stratum indexes are read.
        ReDim MostraSTR(NrStrati + 1)
        For i = 1 To NrStrati
            xk = LineInput(Nf)
            MostraSTR(i) = xk
        Next i
        Separatore = LineInput(Nf)

        ' OLD files end here and continue after End If with the unit-weight rule and the old
        ' surcharge format. Newer files read visibility, surcharges, nodal loads and seismic data,
        ' then always jump to 34, so the code after End If runs only for OLD files.
        If Versione = "OLD" Then
            'NIL
        Else
            'VISIBILITA`SUOLI LETTURA  
            LineaLetta = LineInput(Nf)

            For j = 1 To NrElem
                LineaLetta = LineInput(Nf)
                TipoEl(j) = Val(LineaLetta) '0 materiliUNICO 1 mat variabili
            Next j

            ' Two lines sit between the element types and the surcharge count.
            Dim I1 As String, I2 As String
            I1 = LineInput(Nf)
            I2 = LineInput(Nf)
            LineaLetta = LineInput(Nf)
            xk = Val(LineaLetta)  'ExtSurchargedEl
            NrElemCarichi = xk

            LineaLetta = LineInput(Nf)

            '-------------------CARICHI SOVRACCARICHI LETTURA-----------------------
            For i = 1 To NrElemCarichi
                LineaLetta = LineInput(Nf)
                xk = Val(LineaLetta)
                LineaLetta = LineInput(Nf)
                Sovracc1H(xk) = Val(LineaLetta)
                LineaLetta = LineInput(Nf)
                Sovracc2H(xk) = Val(LineaLetta)
                LineaLetta = LineInput(Nf)
                Sovracc1V(xk) = Val(LineaLetta)
                LineaLetta = LineInput(Nf)
                Sovracc2V(xk) = Val(LineaLetta)
                Separatore = LineInput(Nf)
            Next i
            Separatore = LineInput(Nf)

            ' Example: nodes at (0,0), (30,5) and (12,20) give X from 0 to 30 and Y from 0 to 20.
            MaxCarUnif = 0
            XMinPendio = 1000000
            XMaxPendio = -1000000
            YMinPendio = 1000000
            YMaxPendio = -1000000
            For i = 1 To NrPunti
                If XP(i) > XMaxPendio Then
                    XMaxPendio = XP(i)
                End If
                If YP(i) > YMaxPendio Then
                    YMaxPendio = YP(i)
                End If
                If XP(i) < XMinPendio Then
                    XMinPendio = XP(i)
                End If
                If YP(i) < YMinPendio Then
                    YMinPendio = YP(i)
                End If
            Next i

            'CARICHI NODALI
            LineaLetta = LineInput(Nf)
            LineaLetta = LineInput(Nf)
            NrPuntiCarichi = Val(LineaLetta)
            LineaLetta = LineInput(Nf)
            ' Each record is a node number followed by its horizontal and vertical load, stored by
            ' that number.
            For i = 1 To NrPuntiCarichi
                LineaLetta = LineInput(Nf)
                xk = Val(LineaLetta)
                LineaLetta = LineInput(Nf)
                CarPuntoH(xk) = Val(LineaLetta)
                LineaLetta = LineInput(Nf)
                CarPuntoV(xk) = Val(LineaLetta)
                Separatore = LineInput(Nf)
            Next i

            'SISMA
            Lunghe = LineInput(Nf)
            EaQuake = "N"
            If Lunghe = "No_EarthQuake" Then
                GoTo 34
            End If
            If Lunghe <> "EarthQuake_Parameters" Then
                GoTo 34
            End If
            ' Three lines follow the tag before the first label. After that, each value follows
            ' its own label line.
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeAccH = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeVERSOH = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeAccV = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeVERSOV = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeTop = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeStTop = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeBot = Val(Lunghe)
            Lunghe = LineInput(Nf)
            Lunghe = LineInput(Nf)
            EaQuakeStBot = Val(Lunghe)
            EaQuake = "Y"
            GoTo 34
        End If

        'FORMATO OLD: terreni sommersi dedotti dai pesi di volume
        For i = 1 To NrStrati
            SubmergedSoil(i) = 0
            If Gama1(i) <> 0 Then
                If Gama1(i) <> Gamat(i) Then
                    If Gama1(i) <= Gamat(i) - 6 Then
                        SubmergedSoil(i) = -1
                    End If
                End If
            End If
        Next i

        ' OLD surcharge block: a count line, a separator and a header, then one fixed-width line
        ' per loaded element.
        LineaLetta = LineInput(Nf)
        NrElemCarichi = Val(LineaLetta)
        Separatore = LineInput(Nf)
        LineaLetta = LineInput(Nf)

        For i = 1 To NrElemCarichi
            'like: 10  1.21   1.21  1.32   1.32
            LineaLetta = LineInput(Nf)
            Dim SxNum As String
            ' The left 12 characters give the element and the right 12 the intensity. The
            ' intensity goes to both vertical ends, giving a uniform vertical load; horizontal
            ' surcharges are not read in this layout.
            SxNum = Microsoft.VisualBasic.Left(LineaLetta, 12)
            xk = Val(SxNum) 'ExtSurchargedEl
            SxNum = Microsoft.VisualBasic.Right(LineaLetta, 12)
            Sovracc1V(xk) = Val(SxNum)
            Sovracc2V(xk) = Val(SxNum)

        Next i

        For j = 1 To NrElem
            s = Math.Abs(Sovracc1V(j))
            If s > MaxSovraccV Then
                MaxSovraccV = s
            End If
        Next j

        If MaxSovraccV <> 0 Then
            VisCarichi = "SI"
        End If
        '----------------------------------------

34:
        ' FileClose without arguments closes every file opened with FileOpen, including the case
        ' where none was opened.
        FileClose()
        '--------- INIZIALIZZAZIONI VARIE ------------------
        ReDim ElSegnato(NrElem + 1)
        ReDim PtoSegnato(NrPunti + 1)
        LineaLetta = "FEA Slope - 2013 - Finite Element Analysis of Slopes - Input //  " & FileSemplice
        FEAInput.Text = LineaLetta

        FEAInput.RunFEAToolStripMenuItem.Enabled = False
        ' The run command is offered only for files ending their header with
        ' FINITE_ELEMENTS_READY.
        If CalcoloPronto = "SI" Then
            FEAInput.RunFEAToolStripMenuItem.Enabled = True

        End If
        '------------------------------------------------------------------------------------

        MaxSovraccV = 0
        MaxSovraccH = 0
        For j = 1 To NrElem
            s = Math.Abs(Sovracc1V(j))
            If s > MaxSovraccV Then
                MaxSovraccV = s
            End If

            s = Math.Abs(Sovracc2V(j))
            If s > MaxSovraccV Then
                MaxSovraccV = s

            End If
            '--------
            s = Math.Abs(Sovracc1H(j))
            If s > MaxSovraccH Then
                MaxSovraccH = s
            End If
            '--------
            s = Math.Abs(Sovracc2H(j))
            If s > MaxSovraccH Then
                MaxSovraccH = s

            End If
        Next j
        'se i carichi restano a zero, i massimi si forzano a uno
        VisCarichi = "NO"
        If MaxSovraccH <> 0 Or MaxSovraccV <> 0 Then
            VisCarichi = "SI"
        End If

        If MaxSovraccV = 0 Then
            MaxSovraccV = 1
        End If
        If MaxSovraccH = 0 Then
            MaxSovraccH = 1
        End If


        ' CarPuntoV and CarPuntoH keep the nodal loads read above. Scrivi0FEMFEA rebuilds them
        ' from element surcharges when there are any.
        ReDim Preserve CarPuntoV(NrPunti + 1)
        ReDim Preserve CarPuntoH(NrPunti + 1)

        ReDim PtoSegnato(NrPunti + 1)

        VisSuoli = "SI"
        VisMesh = "SI"
        VisNodi = "NO"
        VisVincoli = "NO"

        If ELEM(NrElem, 7) <> NrPunti Then
            VisSuoli = "SI"
            VisMesh = "SI"
        End If
        ' Above 2050 elements the mesh and the nodes are hidden.
        If NrElem > 2050 Then
            VisMesh = "NO"
        End If
        If NrElem > 2050 Then
            VisNodi = "NO"
        End If
        ' Falda is what Scrivi0FEMFEA writes as the saturated-soil answer.
        If TipologiaFalda = 0 Then
            Falda = "N"
        Else
            Falda = "Y"
        End If


        SalvataggioGrid(1)

    End Sub
    Public Sub ApriFileLegame() 'di verifica di raccordo dei dati in modo implicito
        Dim Archivio As String

        Dim LineaLetta As String

        Dim Nf As Integer

        Nf = FreeFile()
        Archivio = "1FEMBond"
        FileOpen(Nf, Archivio, OpenMode.Input)

        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        FileAperto = LineaLetta

        '--------------------
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        OpzInput = LineaLetta
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        OpzCalc = LineaLetta
        '--------------------

        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        OpzOut = LineaLetta
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)
        LineaLetta = LineInput(Nf)

        FileClose()

    End Sub
    ''' <summary>
    ''' Only resets NrElemCarichi and NumeroSalva and sets Azione to "OUTPUT". NomeFile is not read.
    ''' </summary>
    Public Sub SalvaDatiGEO(ByVal NomeFile)

        NrElemCarichi = 0

        NumeroSalva = 0

        '-----------------------------------------------------------
        Azione = "OUTPUT"
        '--------------------------------------------

    End Sub
    ''' <summary>
    ''' Reads 16 lines from the file "Steering" in the current directory into the Steering row of
    ''' ElementoSegnato. Val turns a non-numeric line into 0, meaning no freedom. Steering must
    ''' already have a row for ElementoSegnato.
    ''' </summary>
    Public Sub ApriDatiSteering()
        Dim A0 As String
        Dim xk As Integer
        Dim Archivio As String
        Dim Nf As Integer
        Dim i As Integer

        Archivio = "Steering"
        Nf = FreeFile()
        FileOpen(Nf, Archivio, OpenMode.Input)
        For i = 1 To 16
            A0 = LineInput(Nf)
            xk = Val(A0)
            Steering(ElementoSegnato, i) = xk
        Next
        FileClose()

    End Sub
    Public Sub SalvaFileLegame()

        ' An empty name is stored as "Nullo", so a later ApridatiGEO after ApriFileLegame shows
        ' the dialog.
        If FileAperto = "" Then FileAperto = "Nullo"
        Dim Archivio As String
        Dim slan As String
        Dim X0 As String
        Dim N0 As Integer
        slan = "----------------------------------------------------------------------------------"
        N0 = FreeFile()
        Archivio = "1FEMBond"
        ' Output mode creates or overwrites 1FEMBond. Its 29 lines place each value at a fixed
        ' position that ApriFileLegame relies on.
        FileOpen(N0, Archivio, OpenMode.Output, OpenAccess.Default, OpenShare.Shared)
        '#-----------------------------------------------------------------------------------
        ' FRONTESPIZIO
        '#-----------------------------------------------------------------------------------
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = "File_Bond"
        PrintLine(N0, X0)
        X0 = FileAperto
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = OpzInput
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = OpzCalc
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = OpzOut
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        X0 = slan
        PrintLine(N0, X0)
        FileClose(N0)


    End Sub
    ''' <summary>
    ''' Writes the calculation input 0FEM.FEA as label and value lines from the current fields. When
    ''' any element carries surcharges, it also rebuilds CarPuntoH and CarPuntoV and turns them into
    ''' loads per freedom through Steering and NrEquaz. Scrivi0FEMSteering therefore has to run
    ''' first.
    ''' </summary>
    Public Sub Scrivi0FEMFEA()    'scrive il file 0FEM.FEA di input al calcolo agli elementi finiti

        Dim temp As Single
        Dim TEMPP As String
        Dim SLAN As String
        Dim axx As Single
        Dim bxx As Single
        Dim cxx As Single
        Dim Gama As Single
        Dim D1 As Single
        Dim D2 As Single
        Dim CarA As Single
        Dim CarB As Single
        Dim CarC As Single
        Dim DE() As Single
        Dim NF0 As Integer
        Dim xn As String
        Dim k1 As Integer
        Dim ndat As Integer
        Dim nn As Integer
        Dim j As Integer
        Dim k As Integer
        Dim kn As Integer

        '-----------------------------------------
        Dim j2 As Integer
        Dim j3 As Integer
        Dim j4 As Integer
        Dim j5 As Integer
        Dim j6 As Integer
        Dim j7 As Integer
        Dim j8 As Integer
        Dim j10 As Integer
        '---------------------------
        Azione = "CALCOLOFEM"

        '---------------

        MinXNodi = 1000000000000000.0#
        MinYNodi = 1000000000000000.0#
        For j10 = 1 To NrPunti
            If XP(j10) < MinXNodi Then
                MinXNodi = XP(j10)
            End If
            If YP(j10) < MinYNodi Then
                MinYNodi = YP(j10)
            End If

        Next j10


        SLAN = "__________________________________________________________________________"

        If NYE = 0 Then NYE = 56

        'SCRIVE FILE 0FEMFEA DAI VARI PARAM
        NF0 = FreeFile()
        TEMPP = "0FEM.FEA"
        FileOpen(NF0, TEMPP, OpenMode.Output, OpenAccess.Default, OpenShare.Shared)
        '#-----------------------------------------------------------------------------------
        ' FRONTESPIZIO
        '#------------------------------------------------------------------------------------
        xn = "_FEA_Slope_2013____________________________________________________________"
        PrintLine(NF0, xn)
        ' The path written is the current directory plus the fixed file name, not the loaded file.
        xn = CurDir() + "\" + "0FEM.FEA"
        PrintLine(NF0, xn)
        xn = "Other_Specific_Data_For_FEASLOPEC++_FEM_Input"
        PrintLine(NF0, xn)
        xn = "Percent_Tolerance_&_HalfBandWidth NYE"
        PrintLine(NF0, xn)
        xn = Str(TOL)
        PrintLine(NF0, xn)
        xn = Str(HalfBandWidth)
        PrintLine(NF0, xn)
        xn = "Start_Values_No_Of_Equations"
        PrintLine(NF0, xn)
        xn = Str(NrEquaz)
        PrintLine(NF0, xn)
        xn = "Present_Any_Saturated_Soil?"
        PrintLine(NF0, xn)
        xn = Falda
        PrintLine(NF0, xn)

        '-------------------------------------

        xn = "Availability_Of_Results?"
        PrintLine(NF0, xn)
        ' Results are always declared unavailable in the written file.
        xn = "N"
        PrintLine(NF0, xn)
        xn = "Dieci"
        PrintLine(NF0, xn)
        xn = "Other_Data"
        PrintLine(NF0, xn)
        xn = "Type_Of_Acting_Stresses"
        PrintLine(NF0, xn)
        xn = FAGE
        PrintLine(NF0, xn)
        xn = "Type_Of_Resisting_Stresses"
        PrintLine(NF0, xn)
        xn = FRESIS
        PrintLine(NF0, xn)
        xn = "Type_Of_FE_Analysis"
        PrintLine(NF0, xn)
        xn = "Slope"
        PrintLine(NF0, xn)
        xn = "IFos"
        PrintLine(NF0, xn)
        ' The IFos entry is written as a fixed 1, independent of IFos and IfosEffettivo.
        xn = "1"

        PrintLine(NF0, xn)
        xn = "Type_Of_Groundwater"
        PrintLine(NF0, xn)
        xn = Str(TipologiaFalda)
        PrintLine(NF0, xn)
        PrintLine(NF0, SLAN)

        '-------------------------------------------------------------
        ' GEOTECHNICAL DATA
        '---------------------------------------------------------------

        xn = "Geotechnical_Input"
        PrintLine(NF0, xn)
        xn = "Nr_Of_Strata"
        PrintLine(NF0, xn)
        xn = Str(NrStrati)
        PrintLine(NF0, xn)
        xn = "MatType_Gamat_Gama1_Phi_Psi_C_nu_E_ColElem"
        PrintLine(NF0, xn)

        For j = 1 To NrStrati

            ' MatRilevato is written because MatElem now holds per-element values.
            xn = Str(MatRilevato(j))
            PrintLine(NF0, xn)

            xn = Str(Gamat(j))

            PrintLine(NF0, xn)

            xn = Str(Gama1(j))
            ' A zero Gama1 is written as Gamat: Gamat 19 with Gama1 0 writes 19 twice.
            If Gama1(j) = 0 Then xn = Str(Gamat(j))

            PrintLine(NF0, xn)

            xn = Str(Phi(j))
            PrintLine(NF0, xn)

            xn = Str(Psi(j))
            PrintLine(NF0, xn)

            xn = Str(Coe(j))

            PrintLine(NF0, xn)

            xn = Str(Mu(j))
            PrintLine(NF0, xn)

            xn = Str(EY(j))
            PrintLine(NF0, xn)

            xn = ColElem(j)
            PrintLine(NF0, xn)
        Next j

        '----ELEMENTS_CHARACTERIZATION
        PrintLine(NF0, SLAN)
        xn = "ELEMENTS_CHARACTERIZATION"
        PrintLine(NF0, xn)
        xn = "Nr_Of_Elements"
        PrintLine(NF0, xn)
        xn = Str(NrElem)
        PrintLine(NF0, xn)
        xn = "Topology_And_Physical_Characteristics"
        PrintLine(NF0, xn)
        xn = "Elem_Pt01_Pt02_Pt03_Pt04_Pt05_Pt06_Pt07_Pt08__Soil"
        PrintLine(NF0, xn)

        For k = 1 To NrElem
            xn = Str(k)
            PrintLine(NF0, xn)
            For kn = 1 To 8
                xn = Str(ELEM(k, kn))
                PrintLine(NF0, xn)

            Next kn
            xn = Str(MatElem(k))
            PrintLine(NF0, xn)
            PrintLine(NF0, SLAN)
        Next k

        PrintLine(NF0, SLAN)

        '-----------------------
        'NODES CHARACTERIZATION
        '-----------------------

        xn = "NODES_DEFINITION_Only_Positive_Co_Ordinates"
        PrintLine(NF0, xn)
        xn = "Nr_Of_Nodes"
        PrintLine(NF0, xn)
        xn = Str(NrPunti)
        PrintLine(NF0, xn)
        xn = "Nodal_Co-ordinates_And_Freedoms"
        PrintLine(NF0, xn)
        xn = "Node__X_Y__BlockedX_BlockedY_XForce_YForce"
        PrintLine(NF0, xn)

        '-----------------------


        For j2 = 1 To NrPunti
            xn = Str(j2)
            PrintLine(NF0, xn)
            xn = Str(XP(j2))
            PrintLine(NF0, xn)
            xn = Str(YP(j2))
            PrintLine(NF0, xn)
            xn = Str(LIBERTA(j2, 1))
            PrintLine(NF0, xn)
            xn = Str(LIBERTA(j2, 2))
            PrintLine(NF0, xn)
            PrintLine(NF0, SLAN)
        Next j2
        PrintLine(NF0, SLAN)

        'SAFETY FACTORS
        xn = "SET_OF_SAFETY_FACTORS_&_FEM_ITERATION_PARAMETERS"
        PrintLine(NF0, xn)
        xn = "Nr_Of_Safety_Factors"
        PrintLine(NF0, xn)
        xn = Str(IFos)
        PrintLine(NF0, xn)
        xn = "SF_Nr_&_SF"
        PrintLine(NF0, xn)

        For j3 = 1 To IFos
            xn = Str(j3)

            PrintLine(NF0, xn)
            xn = Str(FOS(j3))
            PrintLine(NF0, xn)
            PrintLine(NF0, SLAN)

        Next j3
        xn = "Safety_Factor_For_First_No_Convergence"
        PrintLine(NF0, xn)
        ' The last safety factor in the list is written here. With IFos 0 this reads FOS(0), which
        ' is 0.
        xn = Str(FOS(IFos))
        PrintLine(NF0, xn)
        xn = "Limit_Nr_Of_Iteration_For_Convergence"
        PrintLine(NF0, xn)
        xn = Str(ITS)
        PrintLine(NF0, xn)

        PrintLine(NF0, SLAN)
        '---------------

        'VISIBILITA` STRATI
        xn = "Index_Visibility_For_Stresses_for_Each_Stratum(-1=N_&_0=Y_-20_No_Collapsing_Mat)"
        PrintLine(NF0, xn)
        For j4 = 1 To NrStrati
            xn = Str(MostraSTR(j4))
            PrintLine(NF0, xn)
        Next j4

        PrintLine(NF0, SLAN)

        '-----------------------------------------------------------
        ' FASE 3 SURCHARGES
        '-----------------------------------------------------------
        ' The count follows the elements loaded now, whatever was read from the file.
        NrElemCarichi = 0
        For j5 = 1 To NrElem
            If Sovracc1H(j5) <> 0 Or Sovracc2H(j5) <> 0 Or Sovracc1V(j5) <> 0 Or Sovracc2V(j5) <> 0 Then NrElemCarichi = NrElemCarichi + 1
        Next j5
        If NrElemCarichi = 0 Then
            xn = "NO_Elements_With_External_Surcharge"
            PrintLine(NF0, xn)
            '------------------------------
        Else
            xn = "Nr_Of_Elements_With_External_Surcharge"
            PrintLine(NF0, xn)
            xn = Str(NrElemCarichi)
            PrintLine(NF0, xn)


            ' Clears the nodal loads read from the file, so only surcharges feed the loads written
            ' below. With no surcharges, the arrays keep the file's nodal loads.
            ReDim CarPuntoH(NrPunti + 1)
            ReDim CarPuntoV(NrPunti + 1)

            For j5 = 1 To NrElem
                ' Elements with all four intensities zero are skipped.
                If Sovracc1H(j5) = 0 And Sovracc2H(j5) = 0 And Sovracc1V(j5) = 0 And Sovracc2V(j5) = 0 Then
                    GoTo 65
                End If
                ' The horizontal trapezoid acts on side 1-2-3 when 1H+2H is positive and on side
                ' 5-6-7 when it is negative; Gama is that side's height. D1 is the uniform part
                ' and D2 the triangular excess. Each end gets D1/6, the end with the larger
                ' intensity also gets D2/3, and the midside gets 2/3 of D1+D2. A zero sum, e.g. 3
                ' and -3, adds nothing.
                bxx = Math.Abs(Sovracc1H(j5))
                cxx = Math.Abs(Sovracc2H(j5))
                axx = bxx
                If cxx < axx Then axx = cxx

                temp = 0
                Gama = YP(ELEM(j5, 3)) - YP(ELEM(j5, 1))
                If Sovracc1H(j5) + Sovracc2H(j5) < 0 Then
                    Gama = YP(ELEM(j5, 5)) - YP(ELEM(j5, 7))

                End If
                D1 = axx * Gama
                If bxx - axx <> 0 Then temp = bxx - axx
                If bxx - axx = 0 Then temp = cxx - axx

                D2 = Gama * temp / 2
                bxx = 0
                ' Example: 1H=2, 2H=4, height 3 gives D1=6 and D2=3, so CarA=1, CarB=2 and CarC=6,
                ' totalling 9 = D1+D2. The positive sum adds 2 at node 1, 6 at node 2 and 1 at
                ' node 3.
                If Math.Abs(Sovracc1H(j5)) > Math.Abs(Sovracc2H(j5)) Then
                    bxx = 1 / 3 * D2
                End If

                cxx = 0
                If Math.Abs(Sovracc2H(j5)) > Math.Abs(Sovracc1H(j5)) Then
                    cxx = 1 / 3 * D2
                End If

                'vale per il baricentro del trapezio dei carichi elemento
                axx = D2 * 2 / 3

                CarA = D1 / 6 + bxx
                CarB = D1 / 6 + cxx
                CarC = D1 * 2 / 3 + axx

                If Sovracc1H(j5) + Sovracc2H(j5) > 0 Then
                    CarPuntoH(ELEM(j5, 1)) = CarPuntoH(ELEM(j5, 1)) + CarB
                    CarPuntoH(ELEM(j5, 2)) = CarPuntoH(ELEM(j5, 2)) + CarC
                    CarPuntoH(ELEM(j5, 3)) = CarPuntoH(ELEM(j5, 3)) + CarA
                End If
                If Sovracc1H(j5) + Sovracc2H(j5) < 0 Then
                    CarPuntoH(ELEM(j5, 5)) = CarPuntoH(ELEM(j5, 5)) - CarA
                    CarPuntoH(ELEM(j5, 6)) = CarPuntoH(ELEM(j5, 6)) - CarC
                    CarPuntoH(ELEM(j5, 7)) = CarPuntoH(ELEM(j5, 7)) - CarB
                End If

                ' Same split for the vertical trapezoid. It acts on side 7-8-1 for a positive sum
                ' and on side 3-4-5 for a negative one, with Gama the side's X span.
                bxx = Math.Abs(Sovracc1V(j5))
                cxx = Math.Abs(Sovracc2V(j5))
                axx = bxx
                If cxx < axx Then
                    axx = cxx

                End If

                temp = 0
                Gama = XP(ELEM(j5, 7)) - XP(ELEM(j5, 1))

                If Sovracc1V(j5) + Sovracc2V(j5) < 0 Then
                    Gama = XP(ELEM(j5, 5)) - XP(ELEM(j5, 3))
                End If

                D1 = axx * Gama
                If bxx - axx <> 0 Then temp = bxx - axx
                If bxx - axx = 0 Then temp = cxx - axx

                D2 = Gama * temp / 2
                bxx = 0
                ' Example: 1V=2V=-5 on a side 2 wide gives D1=10 and D2=0, so 10/6 is subtracted
                ' at nodes 3 and 5 and 40/6 at node 4.
                If Math.Abs(Sovracc1V(j5)) > Math.Abs(Sovracc2V(j5)) Then
                    bxx = 1 / 3 * D2
                End If

                cxx = 0

                If Math.Abs(Sovracc2V(j5)) > Math.Abs(Sovracc1V(j5)) Then
                    cxx = 1 / 3 * D2
                End If

                axx = D2 * 2 / 3

                CarA = D1 / 6 + bxx
                CarB = D1 / 6 + cxx
                CarC = D1 * 2 / 3 + axx

                If Sovracc1V(j5) + Sovracc2V(j5) < 0 Then
                    CarPuntoV(ELEM(j5, 3)) = CarPuntoV(ELEM(j5, 3)) - CarA
                    CarPuntoV(ELEM(j5, 4)) = CarPuntoV(ELEM(j5, 4)) - CarC
                    CarPuntoV(ELEM(j5, 5)) = CarPuntoV(ELEM(j5, 5)) - CarB
                End If
                If Sovracc1V(j5) + Sovracc2V(j5) > 0 Then
                    CarPuntoV(ELEM(j5, 1)) = CarPuntoV(ELEM(j5, 1)) + CarA
                    CarPuntoV(ELEM(j5, 8)) = CarPuntoV(ELEM(j5, 8)) + CarC
                    CarPuntoV(ELEM(j5, 7)) = CarPuntoV(ELEM(j5, 7)) + CarB
                End If

65:
            Next j5
            'CARICHI SULLE LIBERTA`
            ReDim DE(NrEquaz + 1)
            ndat = 0
            NrLibertaCaricate = 0

            For j5 = 1 To NrElem
                For j6 = 1 To 8
                    nn = ELEM(j5, j6)
                    k1 = Steering(j5, 2 * j6 - 1)
                    If k1 <> 0 Then
                        ndat = Steering(j5, 2 * j6 - 1)
                        DE(ndat) = CarPuntoH(nn)
                        If CarPuntoH(nn) = 0 Then
                            GoTo 58
                        End If
                        ' A nonzero load is counted only if its freedom number is absent from the
                        ' same-direction columns of all earlier elements. A node shared by four
                        ' elements therefore counts once.
                        For j7 = 1 To j5 - 1
                            For j8 = 1 To 8
                                If ndat = Steering(j7, 2 * j8 - 1) Then GoTo 58
                            Next j8
                        Next j7
                        NrLibertaCaricate = NrLibertaCaricate + 1
                    End If
58:
                    k1 = Steering(j5, 2 * j6)
                    If k1 <> 0 Then
                        ndat = Steering(j5, 2 * j6)
                        DE(ndat) = CarPuntoV(nn)
                        If CarPuntoV(nn) = 0 Then GoTo 59
                        For j7 = 1 To j5 - 1
                            For j8 = 1 To 8
                                If ndat = Steering(j7, 2 * j8) Then GoTo 59
                            Next j8
                        Next j7
                        NrLibertaCaricate = NrLibertaCaricate + 1
                    End If
59:
                Next j6
            Next j5

            xn = "Nr_Of_Loaded_Freedoms"
            PrintLine(NF0, xn)
            xn = Str(NrLibertaCaricate)
            PrintLine(NF0, xn)
            xn = "Freedom_Nr_&_Relevant_Load"
            PrintLine(NF0, xn)

            ' Writes one "freedom value" line for each nonzero entry, in freedom order.
            For j8 = 1 To NrEquaz
                If DE(j8) = 0 Then GoTo 300
                xn = Str(j8) + "               " + Str(DE(j8))
                PrintLine(NF0, xn)
300:
            Next j8
            PrintLine(NF0, SLAN)
        End If
        '-------------------------------
        If EaQuake = "N" Then
            xn = "NO_Seismic_Actions"
            PrintLine(NF0, xn)
        ElseIf EaQuake = "Y" Then
            xn = "EarthQuake_Parameters"
            PrintLine(NF0, xn)

            xn = "(Non_Uniform_Acceleration_Field)"
            PrintLine(NF0, xn)
            PrintLine(NF0, SLAN)
            xn = "Horizontal_a/g"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeAccH)
            PrintLine(NF0, xn)
            xn = "Horizontal_Versus"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeVERSOH)
            PrintLine(NF0, xn)
            xn = "Vertical_a/g"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeAccV)
            PrintLine(NF0, xn)
            xn = "Vertical_Versus"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeVERSOV)
            PrintLine(NF0, xn)
            xn = "Conventional_Top_of_Slope"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeTop)
            PrintLine(NF0, xn)
            xn = "Value_of_S_=_Ss*St_at_Top"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeStTop)
            PrintLine(NF0, xn)

            xn = "Conventional_Bottom_of_Slope"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeBot)
            PrintLine(NF0, xn)
            xn = "Value_of_S_=_Ss*St_at_Bottom"
            PrintLine(NF0, xn)
            xn = Str(EaQuakeStBot)
            PrintLine(NF0, xn)
        End If
        PrintLine(NF0, SLAN)
        '-----------------
        xn = "DATA_END"
        PrintLine(NF0, xn)
        PrintLine(NF0, SLAN)

        FileClose(NF0)
        ' The window title switches to the computing caption once the file is written.
        xn = "FEA Slope - 2013 - Finite Element Analysis of Slopes - FE Computing"
        FEAInput.Text = xn

    End Sub
    ''' <summary>
    ''' Freedom numbers follow node order and skip blocked directions. Node 1 with LIBERTA (1,0) and
    ''' node 2 with (1,1) give STEER 1, 0, 2, 3. The per-element rows written to 0FEMSteering and
    ''' kept in Steering feed Scrivi0FEMFEA's load distribution.
    ''' </summary>
    Public Sub Scrivi0FEMSteering()
        Dim A0 As String
        Dim temp As String
        Dim NF0 As Integer
        Dim NDAT As Integer
        Dim LM() As Integer
        Dim j1 As Integer
        Dim ING As Integer
        Dim ISI As Integer
        Dim LS As Integer
        Dim JLOW As Integer
        Dim JHIGH As Integer
        Dim STEER() As Integer
        Dim j As Integer
        Dim j3 As Integer

        ReDim STEER(NrPunti * 2 + 1)

        NDAT = 0
        ' Starting at -1, ISI ends as the highest freedom used by any element: 0 when all are
        ' blocked and -1 with no elements.
        ISI = -1

        '.....................
        '  HalfBandWidth------
        '......................
        For j1 = 1 To NrPunti
            '-------------
            STEER(2 * j1 - 1) = 0
            If (LIBERTA(j1, 1)) <> 0 Then
                NDAT = NDAT + 1

                STEER(2 * j1 - 1) = NDAT
            End If

            STEER(2 * j1) = 0
            If (LIBERTA(j1, 2)) <> 0 Then
                NDAT = NDAT + 1
                STEER(2 * j1) = NDAT
            End If

        Next j1

        NF0 = FreeFile()
        A0 = "0FEMSteering"
        FileOpen(NF0, A0, OpenMode.Output, OpenAccess.Default, OpenShare.Shared)
        temp = "File_Steering"
        PrintLine(NF0, temp)
        NDAT = 0
        ' HalfBandWidth restarts at 0 and keeps the largest per-element spread of nonzero
        ' freedoms. Freedoms 3, 4, 19 and 20 give 17.
        HalfBandWidth = 0
        ReDim Steering(NrElem + 1, 17)

        For j = 1 To NrElem

            temp = ""
            ReDim LM(17)
            For j1 = 1 To 8
                NDAT = ELEM(j, j1)
                ' Node n's x freedom is STEER(2n-1) and its y freedom STEER(2n). Each printed line
                ' lists both for the element's eight nodes in order.
                ING = STEER(2 * NDAT - 1)
                LM(2 * j1 - 1) = ING
                temp = temp + "    " + Str(ING)

                ING = STEER(2 * NDAT)
                LM(2 * j1) = ING
                temp = temp + "    " + Str(ING) + "    "

            Next j1
            PrintLine(NF0, temp)
            LS = 0
            JLOW = 2100000000
            JHIGH = -2100000000
            For j3 = 1 To 16
                Steering(j, j3) = LM(j3)
                If LM(j3) <> 0 And LM(j3) < JLOW Then JLOW = LM(j3)
                If LM(j3) <> 0 And LM(j3) > JHIGH Then JHIGH = LM(j3)
                If LM(j3) > ISI Then ISI = LM(j3)

            Next j3
            ' An element whose 16 freedoms are all zero leaves JLOW and JHIGH at their start
            ' values, and this subtraction overflows Integer.
            LS = JHIGH - JLOW
            If HalfBandWidth < LS Then HalfBandWidth = LS
        Next j


        NrEquaz = ISI
        'fine Element Steering and Bandwidth

        'inizio loads
        temp = "END_Steering_Now_Loads"
        PrintLine(NF0, temp)


        '------CARICHI
        ReDim CaricoSuLiberta(ISI + 1)

        For j = 1 To NrElem
            temp = ""
            For j1 = 1 To 8
                NDAT = ELEM(j, j1)
                ING = Steering(j, 2 * j1 - 1)
                CaricoSuLiberta(ING) = CarPuntoH(NDAT)
                temp = temp + Str(CaricoSuLiberta(ING)) + "      "

                ING = Steering(j, 2 * j1)
                CaricoSuLiberta(ING) = CarPuntoV(NDAT)
                temp = temp + Str(CaricoSuLiberta(ING)) + "      "

            Next j1
            PrintLine(NF0, temp)
        Next j
        'end loads

        temp = "END_Loads"
        PrintLine(NF0, temp)

        FileClose(NF0)
    End Sub



#End Region


End Module
