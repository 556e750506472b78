Imports System.Diagnostics

' Job S1 of the solver stand-in: DSlopeCppSolver.exe run as a child process in the working directory,
' on models written in the layout of 001 ModDatidemo.Scrivi0FEMFEA.
Public Class SolverTests

    Private ReadOnly Cartella As String = NuovaCartella()
    Private Const SLAN As String = "__________________________________________________________________________"

    ' 0FEM.FEA for one stratum meshed by Nx x Ny 8-node elements over 0 <= y <= H, 0 <= x <= Destra(y):
    ' base fixed, left side fixed in x (the right one too when Colonna).
    Private Function ScriviFEA(Nx As Integer, Ny As Integer, H As Single, Destra As Func(Of Single, Single), Colonna As Boolean,
                               Gama As Single, Phi As Single, Coe As Single, Mu As Single, EY As Single, Fattori() As Single, ITS As Integer) As Integer
        Dim Num(2 * Nx, 2 * Ny) As Integer, Nodi As New List(Of String), NrPunti = 0, NrEquaz = 0
        For I = 0 To 2 * Nx
            For J = 0 To 2 * Ny
                If I Mod 2 = 1 And J Mod 2 = 1 Then Continue For
                NrPunti += 1 : Num(I, J) = NrPunti
                Dim Y = H * J / (2 * Ny), Lx = If(J = 0 Or I = 0 Or (Colonna And I = 2 * Nx), 0, 1), Ly = If(J = 0, 0, 1)
                NrEquaz += Lx + Ly
                Nodi.AddRange({Str(NrPunti), Str(CSng(Destra(Y) * I / (2 * Nx))), Str(Y), Str(Lx), Str(Ly), SLAN})
            Next
        Next
        Dim R As New List(Of String) From {"_FEA_Slope_2013____________________________________________________________",
            Cartella & "\0FEM.FEA", "Other_Specific_Data_For_FEASLOPEC++_FEM_Input", "Percent_Tolerance_&_HalfBandWidth NYE",
            Str(0.0001F), Str(NrEquaz), "Start_Values_No_Of_Equations", Str(NrEquaz), "Present_Any_Saturated_Soil?", "N",
            "Availability_Of_Results?", "N", "Dieci", "Other_Data", "Type_Of_Acting_Stresses", "T/E", "Type_Of_Resisting_Stresses", "T/E",
            "Type_Of_FE_Analysis", "Slope", "IFos", "1", "Type_Of_Groundwater", Str(0), SLAN,
            "Geotechnical_Input", "Nr_Of_Strata", Str(1), "MatType_Gamat_Gama1_Phi_Psi_C_nu_E_ColElem",
            Str(1), Str(Gama), Str(Gama), Str(Phi), Str(0), Str(Coe), Str(Mu), Str(EY), "Cyan",
            SLAN, "ELEMENTS_CHARACTERIZATION", "Nr_Of_Elements", Str(Nx * Ny), "Topology_And_Physical_Characteristics",
            "Elem_Pt01_Pt02_Pt03_Pt04_Pt05_Pt06_Pt07_Pt08__Soil"}
        For I = 0 To Nx - 1
            For J = 0 To Ny - 1
                Dim A = 2 * I, B = 2 * J
                R.AddRange({Str(I * Ny + J + 1), Str(Num(A, B)), Str(Num(A, B + 1)), Str(Num(A, B + 2)), Str(Num(A + 1, B + 2)),
                            Str(Num(A + 2, B + 2)), Str(Num(A + 2, B + 1)), Str(Num(A + 2, B)), Str(Num(A + 1, B)), Str(1), SLAN})
            Next
        Next
        R.AddRange({SLAN, "NODES_DEFINITION_Only_Positive_Co_Ordinates", "Nr_Of_Nodes", Str(NrPunti), "Nodal_Co-ordinates_And_Freedoms",
                    "Node__X_Y__BlockedX_BlockedY_XForce_YForce"})
        R.AddRange(Nodi)
        R.AddRange({SLAN, "SET_OF_SAFETY_FACTORS_&_FEM_ITERATION_PARAMETERS", "Nr_Of_Safety_Factors", Str(Fattori.Length), "SF_Nr_&_SF"})
        For I = 1 To Fattori.Length
            R.AddRange({Str(I), Str(Fattori(I - 1)), SLAN})
        Next
        R.AddRange({"Safety_Factor_For_First_No_Convergence", Str(Fattori.Last), "Limit_Nr_Of_Iteration_For_Convergence", Str(ITS), SLAN,
                    "Index_Visibility_For_Stresses_for_Each_Stratum(-1=N_&_0=Y_-20_No_Collapsing_Mat)", Str(0), SLAN,
                    "NO_Elements_With_External_Surcharge", "NO_Seismic_Actions", SLAN, "DATA_END", SLAN})
        File.WriteAllLines("0FEM.FEA", R)
        Return NrEquaz
    End Function

    ' A soil column 1 m wide and 10 m high: E 10 MPa, nu 0.3, gamma 20, strong enough to stay elastic.
    Private Function ScriviColonna() As Integer
        Return ScriviFEA(1, 5, 10, Function(Y) 1, True, 20, 30, 1000, 0.3, 10000, {1}, 100)
    End Function

    Private Sub ScriviBond(OpzCalc As String)
        Dim Righe = Enumerable.Repeat("----------", 29).ToArray()
        Righe(3) = "Nullo" : Righe(9) = "SLOPE" : Righe(15) = OpzCalc : Righe(21) = "SPOSTAMENTI"
        File.WriteAllLines("1FEMBond", Righe)
    End Sub

    ' Run under an Italian culture: the output must keep the "." decimal mark.
    Private Function Avvia() As Process
        Dim Avvio = New ProcessStartInfo("mono", """" & Path.Combine(CartellaProgrammi(), "DSlopeCppSolver.exe") & """") With {
            .UseShellExecute = False, .WorkingDirectory = Cartella, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Avvio.EnvironmentVariables("LANG") = "it_IT.UTF-8"
        Return Process.Start(Avvio)
    End Function

    Private Sub Esegui()
        Dim Processo = Avvia()
        Assert.True(Processo.WaitForExit(120000))
        Assert.Equal(0, Processo.ExitCode)
    End Sub

    Private Function Valori(NomeFile As String, Da As Integer, Quanti As Integer) As Double()
        Return File.ReadAllLines(NomeFile).Skip(Da - 1).Take(Quanti).Select(Function(S) Val(S)).ToArray()
    End Function

    <Fact>
    Public Sub S1_ElasticColumnSettlesByGammaH2Over2M()
        Dim NrEquaz = ScriviColonna()
        Esegui()
        Dim M = 10000 * (1 - 0.3) / ((1 + 0.3) * (1 - 2 * 0.3)), Atteso = 20 * 10 ^ 2 / (2 * M)
        Assert.Equal(NrEquaz, CInt(Val(Riga("OUTFEM1.TXT", 3))))
        Assert.Equal(-Atteso, Valori("OUTFEM1.TXT", 8, NrEquaz).Min(), Atteso * 0.02)
        Assert.True(Valori("OUTFEM1.TXT", 8 + NrEquaz + 2, 1)(0) < 0)
        Assert.Equal(44, File.ReadAllLines("Cont02.txt").Length)
        Assert.Equal(1.0, Val(Riga("Cont02.txt", 8)))
        Assert.Equal(Atteso, Val(Riga("Cont02.txt", 21)), Atteso * 0.02)
        Assert.Equal({2.0, 0}, Valori("Cont02.txt", 34, 2))
        Assert.True(File.Exists("0FEM.FEA"))
    End Sub

    ' A 10 m slope with a face at about 63 degrees: strong at factor 0.5, failing at factor 3.
    <Fact>
    Public Sub S1_SteepSlopeYieldsAtHighReductionFactorOnly()
        Dim NrEquaz = ScriviFEA(4, 4, 10, Function(Y) 5 + (10 - Y) * 0.5F, False, 20, 20, 15, 0.3, 100000, {0.5, 3}, 300)
        Dim NrPunti = CInt(Val(File.ReadAllLines("0FEM.FEA").SkipWhile(Function(S) S <> "Nr_Of_Nodes").ElementAt(1)))
        Esegui()
        Dim Iter = Valori("Cont02.txt", 34, 3)
        Assert.Equal(2.0, Iter(0))
        Assert.True(Iter(1) > Iter(0))
        Assert.True(Valori("OUTFEM1.TXT", 8 + NrEquaz + 2, NrPunti).Max() < 0)
        Assert.True(Valori("OUTFEM2.TXT", 8 + NrEquaz + 2, NrPunti).Max() >= 0)
        Assert.True(Val(Riga("Cont02.txt", 22)) > Val(Riga("Cont02.txt", 21)))
    End Sub

    ' CONFERMA shows progress and waits for Enter before closing; NASCONDI runs quietly without waiting.
    <Fact>
    Public Sub S1_ConfermaWaitsForEnterNascondiIsQuiet()
        ScriviColonna()
        ScriviBond("CONFERMA")
        Dim Processo = Avvia()
        Dim Uscita = Processo.StandardOutput.ReadLineAsync()
        For I = 1 To 300
            If File.Exists("Cont02.txt") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.False(Processo.WaitForExit(1500))
        Processo.StandardInput.WriteLine()
        Assert.True(Processo.WaitForExit(30000))
        Assert.False(String.IsNullOrEmpty(Uscita.Result))

        File.Delete("Cont02.txt")
        ScriviBond("NASCONDI")
        Processo = Avvia()
        Assert.True(Processo.WaitForExit(60000))
        Assert.Equal("", Processo.StandardOutput.ReadToEnd())
        Assert.True(File.Exists("Cont02.txt"))
    End Sub

End Class
