' Stands in for the outside C++ solver DSlopeCppSolver.exe, which can't be had: reads 0FEM.FEA (and
' OpzCalc from 1FEMBond) in the working directory, runs the elastic analysis and the strength-reduction
' phases (ElementiFiniti.vb) and writes OUTFEM1..n.TXT and Cont02.txt in the layouts Fea_Res.exe reads.
Module Solutore

    Public OpzCalc As String
    Public TOL As Double, NrEquaz As Integer, Falda As String, TipologiaFalda As Integer
    Public NrStrati As Integer, Gamat(), Gama1(), Phi(), Psi(), Coe(), Mu(), EY() As Double, MostraSTR() As Integer
    Public NrElem As Integer, ELEM(,) As Integer, MatElem() As Integer
    Public NrPunti As Integer, XP(), YP() As Double, LIBERTA(,) As Integer
    Public IFos As Integer, FOS() As Double, ITS As Integer
    Public CarichiEq(,) As Double, NrCarichi As Integer
    Public EaQuake As String, EaQuakeAccH, EaQuakeVERSOH, EaQuakeAccV, EaQuakeVERSOV As Double
    Public EaQuakeTop, EaQuakeStTop, EaQuakeBot, EaQuakeStBot As Double

    Private Righe() As String, Pos As Integer
    Private Const SLAN As String = "__________________________________________________________________________"

    Sub Main()
        ' Numbers are written with "." whatever the machine's culture.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        OpzCalc = "VEDI"
        If File.Exists("1FEMBond") Then OpzCalc = Trim(File.ReadAllLines("1FEMBond")(15))
        Mostra("DSlopeCppSolver - FE slope analysis (8-node quadrilaterals, strength reduction)")
        LeggiFEA()
        Mostra("Nodes " & NrPunti & ", elements " & NrElem & ", equations " & NrEquaz)
        PreparaModello()

        Dim NrFasi = Math.Min(IFos, 11), Fasi = 0
        Dim SF(11), Spost(11) As Double, Iterazioni(11) As Integer
        For Fase = 1 To NrFasi
            SF(Fase) = FOS(Fase)
        Next
        For Fase = 1 To NrFasi
            Dim Convergente = Riduzione(FOS(Fase), Iterazioni(Fase))
            Spost(Fase) = ScriviOUTFEM(Fase)
            Fasi = Fase
            Mostra("Phase " & Fase & ": S.R.F. " & FOS(Fase) & ", iterations " & Iterazioni(Fase) &
                   ", max displacement (m) " & Spost(Fase) & If(Convergente, "", " - no convergence"))
            If Not Convergente Then Exit For
        Next

        Dim C As New List(Of String) From {"FEA_Slope_Solver_Control", "Nr_Of_Phases_Run", Str(Fasi), SLAN,
            "Limit_Nr_Of_Iteration_For_Convergence", Str(ITS), "Strength_Reduction_Factors_Of_Phases"}
        For Fase = 1 To 11 : C.Add(Numero(SF(Fase))) : Next
        C.Add(SLAN) : C.Add("Max_Absolute_Displacement_(m)")
        For Fase = 1 To 11 : C.Add(Numero(Spost(Fase))) : Next
        C.Add(SLAN) : C.Add("Iterations_(0_After_Last_Phase)")
        For Fase = 1 To 11 : C.Add(Iterazioni(Fase).ToString()) : Next
        File.WriteAllLines("Cont02.txt", C)

        Mostra("Done: OUTFEM1..OUTFEM" & Fasi & ".TXT and Cont02.txt written.")
        If OpzCalc = "CONFERMA" Then
            Console.WriteLine("Press Enter to close.")
            Console.ReadLine()
        End If
    End Sub

    Sub Mostra(Testo As String)
        If OpzCalc <> "NASCONDI" Then Console.WriteLine(Testo)
    End Sub

    Function Numero(X As Double) As String
        Return X.ToString("G9")
    End Function

    Function Leggi() As String
        Pos += 1
        Return Righe(Pos - 1)
    End Function

    Function LeggiNum() As Double
        Return Val(Leggi())
    End Function

    Sub Salta(N As Integer)
        Pos += N
    End Sub

    ' 0FEM.FEA as ModDatidemo.Scrivi0FEMFEA writes it: one value a line (VB Str), with fixed label lines.
    Sub LeggiFEA()
        Righe = File.ReadAllLines("0FEM.FEA")
        Pos = 0
        Salta(4) : TOL = LeggiNum() : Salta(2) : NrEquaz = LeggiNum()
        Salta(1) : Falda = Trim(Leggi())
        Salta(13) : TipologiaFalda = LeggiNum()
        Salta(3) : NrStrati = LeggiNum() : Salta(1)
        ReDim Gamat(NrStrati), Gama1(NrStrati), Phi(NrStrati), Psi(NrStrati), Coe(NrStrati), Mu(NrStrati), EY(NrStrati), MostraSTR(NrStrati)
        For S = 1 To NrStrati
            Salta(1) : Gamat(S) = LeggiNum() : Gama1(S) = LeggiNum() : Phi(S) = LeggiNum() : Psi(S) = LeggiNum()
            Coe(S) = LeggiNum() : Mu(S) = LeggiNum() : EY(S) = LeggiNum() : Salta(1)
        Next
        Salta(3) : NrElem = LeggiNum() : Salta(2)
        ReDim ELEM(NrElem, 8), MatElem(NrElem)
        For E = 1 To NrElem
            Salta(1)
            For K = 1 To 8 : ELEM(E, K) = LeggiNum() : Next
            MatElem(E) = LeggiNum() : Salta(1)
        Next
        Salta(3) : NrPunti = LeggiNum() : Salta(2)
        ReDim XP(NrPunti), YP(NrPunti), LIBERTA(NrPunti, 2)
        For N = 1 To NrPunti
            Salta(1) : XP(N) = LeggiNum() : YP(N) = LeggiNum() : LIBERTA(N, 1) = LeggiNum() : LIBERTA(N, 2) = LeggiNum() : Salta(1)
        Next
        Salta(3) : IFos = LeggiNum() : Salta(1)
        ReDim FOS(IFos)
        For F = 1 To IFos
            Salta(1) : FOS(F) = LeggiNum() : Salta(1)
        Next
        Salta(3) : ITS = LeggiNum() : Salta(2)
        For S = 1 To NrStrati : MostraSTR(S) = LeggiNum() : Next
        Salta(1)

        ' Surcharges: (equation, load) pairs up to the separator line.
        NrCarichi = 0
        ReDim CarichiEq(1, 0)
        If Leggi().StartsWith("Nr_Of_Elements_With_External_Surcharge") Then
            Salta(4)
            Dim Coppie As New List(Of String())
            Do While Not Righe(Pos).StartsWith("_")
                Coppie.Add(Leggi().Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
            Loop
            Salta(1)
            NrCarichi = Coppie.Count
            ReDim CarichiEq(1, NrCarichi)
            For K = 1 To NrCarichi
                CarichiEq(0, K) = Val(Coppie(K - 1)(0)) : CarichiEq(1, K) = Val(Coppie(K - 1)(1))
            Next
        End If

        EaQuake = "N"
        If Leggi() = "EarthQuake_Parameters" Then
            EaQuake = "Y"
            Salta(3) : EaQuakeAccH = LeggiNum() : Salta(1) : EaQuakeVERSOH = LeggiNum()
            Salta(1) : EaQuakeAccV = LeggiNum() : Salta(1) : EaQuakeVERSOV = LeggiNum()
            Salta(1) : EaQuakeTop = LeggiNum() : Salta(1) : EaQuakeStTop = LeggiNum()
            Salta(1) : EaQuakeBot = LeggiNum() : Salta(1) : EaQuakeStBot = LeggiNum()
        End If
    End Sub

    ' OUTFEMn.TXT as the viewer's ModuloDati.ApriDatiDaFEM reads it; returns the phase's largest nodal displacement.
    Function ScriviOUTFEM(Fase As Integer) As Double
        Dim R As New List(Of String) From {"FEA_Slope_Solver_Output_Phase_" & Fase, "Nr_Of_Equations", Str(NrEquaz),
            "Nr_Of_Nodes", Str(NrPunti), SLAN, "Displacements_(m)_Of_Free_Freedoms_In_Equation_Order"}
        For I = 1 To NrEquaz : R.Add(Numero(U(I))) : Next
        R.Add(SLAN) : R.Add("Yield_Function_At_Nodes_(F>=0_Yielding)")
        Dim FNodi = YieldNodi()
        For N = 1 To NrPunti : R.Add(Numero(FNodi(N))) : Next
        ' The viewer reads NrPunti values here: the Gauss points in element order (4 per element), padded
        ' with the nodal values on meshes with fewer Gauss points than nodes.
        R.Add(SLAN) : R.Add("Yield_Function_At_Gauss_Points")
        For K = 1 To NrPunti
            R.Add(Numero(If(K <= 4 * NrElem, FGauss((K - 1) \ 4 + 1, (K - 1) Mod 4 + 1), FNodi(K))))
        Next
        File.WriteAllLines("OUTFEM" & Fase & ".TXT", R)

        Dim Massimo = 0.0
        For N = 1 To NrPunti
            Dim Ux = If(Eq(N, 1) > 0, U(Eq(N, 1)), 0), Uy = If(Eq(N, 2) > 0, U(Eq(N, 2)), 0)
            Massimo = Math.Max(Massimo, Math.Sqrt(Ux * Ux + Uy * Uy))
        Next
        Return Massimo
    End Function

End Module
