Imports System.Collections.Generic
Imports System.Linq
Imports System.Drawing
Imports System.Windows.Forms
Imports DFEAIn

' The input editor's model: the groundwater sample read by ApridatiGEO, the solver input written by
' Scrivi0FEMFEA, FsForm (issue 5) and the surcharge and element slips (issue 6).
Public Class EditorModelTests
    Implements IDisposable

    Private ReadOnly Cartella As String = NuovaCartella()

    Public Sub Dispose() Implements IDisposable.Dispose
        Global.DFEAIn.My.MyProject.Forms.FsForm = Nothing
        Global.DFEAIn.My.MyProject.Forms.SovraccarichiForm = Nothing
        Global.DFEAIn.My.MyProject.Forms.AddElemForm = Nothing
    End Sub

    ' PreparaCalcoloFEM answers a run-time error with a MsgBox: GuardiaDialoghi closes it, so the
    ' test fails instead of hanging.
    Private Shared Sub SenzaMessaggi(Azione As Action)
        Using Guardia As New GuardiaDialoghi()
            Azione()
            Assert.Empty(Guardia.Visti)
        End Using
    End Sub

    ' The total of the (freedom, load) pairs 0FEM.FEA lists.
    Private Shared Function SommaCarichi() As Double
        Dim Righe = File.ReadAllLines("0FEM.FEA")
        Dim Somma As Double = 0
        Dim I = Array.IndexOf(Righe, "Freedom_Nr_&_Relevant_Load") + 1
        Assert.True(I > 0, "no loaded freedoms in 0FEM.FEA")
        Do While Righe(I) <> SLAN
            Somma += Val(Righe(I).Trim().Split(" "c).Last())
            I += 1
        Loop
        Return Somma
    End Function

    ' Loads Q1, Q2 typed in SovraccarichiForm (vertical, or horizontal) on the marked elements.
    Private Shared Sub Carica(Q1 As String, Q2 As String, Elementi() As Integer, Optional Orizzontali As Boolean = False)
        For Each E In Elementi
            ElSegnato(E) = 1
        Next
        Dim Sovraccarichi = Global.DFEAIn.My.MyProject.Forms.SovraccarichiForm
        Sovraccarichi.Show()
        Sovraccarichi.HLoadsRadio.Checked = Orizzontali
        Sovraccarichi.TextQ1.Text = Q1
        Sovraccarichi.TextQ2.Text = Q2
        Sovraccarichi.Accetta.PerformClick()
    End Sub

    ' One element added through AddElemForm on four new points: bottom side X1..X2 at y 0, top
    ' side X3..X4 at y 3, every node free.
    Private Shared Sub UnElemento(X1 As Single, X2 As Single, X3 As Single, X4 As Single)
        Azzera()
        AggiungiPunti(1, X1, 0)
        AggiungiPunti(2, X2, 0)
        AggiungiPunti(3, X4, 3)
        AggiungiPunti(4, X3, 3)
        Dim Aggiungi = Global.DFEAIn.My.MyProject.Forms.AddElemForm
        Aggiungi.Show()
        ' What the overlay's four picks leave (PianoVirtualeZoom.vb:406-428).
        Nr4Pti = 4
        Pto1Grid = 1 : Pto2Grid = 2 : Pto3Grid = 3 : Pto4Grid = 4
        Aggiungi.ButtonAccetta.Enabled = True
        Aggiungi.BoxTipoSuolo.Text = "1"
        Aggiungi.ButtonAccetta.PerformClick()
    End Sub

    ' Writes the solver input as Check mesh does, without the mesh reordering.
    Private Shared Sub ScriviInput()
        Scrivi0FEMSteering()
        Scrivi0FEMFEA()
    End Sub

    <Fact>
    Public Sub ApridatiGEO_ReadsGroundwaterSlope()
        ApriCampione("GW_SLOPE.FEM")
        Assert.Equal(24, NrElem)
        Assert.Equal(2, NrStrati)
        Assert.Equal({0, -1}, {SubmergedSoil(1), SubmergedSoil(2)})
        Assert.Equal(10.19F, Gama1(2))
        Assert.Equal(1, TipologiaFalda)
        Assert.Equal("Y", Falda)
        Assert.Equal({1, 1, 2, 2}, {MatElem(1), MatElem(2), MatElem(3), MatElem(4)})
        Assert.Equal(Color.Gray, Color.FromName(ColElem(2)))
        Assert.Equal(0, NrElemCarichi)
    End Sub

    ' An OLD file (dashed first line) has neither the criterion line nor the four Hoek-Brown lines
    ' per stratum.
    <Fact>
    Public Sub ApridatiGEO_ReadsOldFormat()
        Dim Zeri = String.Concat(Enumerable.Repeat(vbCrLf & "0", 4))
        ApriCampione("DRY_SLOPE.FEM", Function(T) T.Replace("_FEA_Slope_2013", "---------------").Replace("MOHR-COULOMB" & vbCrLf, "").Replace("Yellow" & Zeri, "Yellow"))
        Assert.Equal("OLD", Versione)
        Assert.Equal({30000.0F, 19.0F}, {EY(1), Gamat(1)})
        Assert.Equal({24, 93}, {NrElem, NrPunti})
    End Sub

    ' A file's nodal loads (node 5: 2 across, -3 down) stay on their node.
    <Fact>
    Public Sub ApridatiGEO_KeepsNodalLoads()
        ApriCampione("GW_SLOPE.FEM", Function(T) T.Replace("Nr_Of_Loaded_Nodes" & vbCrLf & "0" & vbCrLf & "Node_H_V" & vbCrLf,
            String.Join(vbCrLf, {"Nr_Of_Loaded_Nodes", "1", "Node_H_V", "5", "2", "-3", SLAN, ""})))
        Assert.Equal({2.0F, -3.0F}, {CarPuntoH(5), CarPuntoV(5)})
    End Sub

    <Fact>
    Public Sub FsForm_AcceptSetsFactorsWritten()
        ApriCampione("DRY_SLOPE.FEM")
        Dim Fs = Global.DFEAIn.My.MyProject.Forms.FsForm
        Fs.Show()
        Assert.Equal({"1", "1.2", "1.4", "1.6", "1.8", "2", ""}, Fs.FsTextBox.Lines)
        Assert.Equal("500", Fs.ItsTextBox.Text)
        Fs.FsTextBox.Text = "1.1" & vbCrLf & vbCrLf & "1.3" & vbCrLf & "1.5"
        Fs.ItsTextBox.Text = "300"
        Fs.AccettaButton.PerformClick()
        Assert.True(Fs.IsDisposed)
        Assert.Equal(3, IFos)
        Scrivi0FEMFEA()
        Dim Righe = File.ReadAllLines("0FEM.FEA")
        Assert.Equal(" 3", Dopo(Righe, "Nr_Of_Safety_Factors"))
        Assert.Equal({" 1.1", " 1.3", " 1.5"}, {Dopo(Righe, "SF_Nr_&_SF", 2), Dopo(Righe, "SF_Nr_&_SF", 5), Dopo(Righe, "SF_Nr_&_SF", 8)})
        Assert.Equal(" 1.5", Dopo(Righe, "Safety_Factor_For_First_No_Convergence"))
        Assert.Equal(" 300", Dopo(Righe, "Limit_Nr_Of_Iteration_For_Convergence"))
    End Sub

    ' Issue 6.1: loads typed on a model read without any reach 0FEM.FEA through Check mesh.
    <Fact>
    Public Sub SurchargeTypedOnUnloadedModelReachesSolverInput()
        ApriCampione("DRY_SLOPE.FEM")
        Carica("-10", "-10", {1, 5})
        SenzaMessaggi(AddressOf PreparaCalcoloFEM)
        Dim Righe = File.ReadAllLines("0FEM.FEA")
        Assert.Equal(" 2", Dopo(Righe, "Nr_Of_Elements_With_External_Surcharge"))
        ' 10 kPa down on the 10 m crest.
        Assert.Equal(-100.0, SommaCarichi(), 3)
    End Sub

    ' Issue 6.2: a downward load acts on the top side (4 m here, bottom 6 m).
    <Fact>
    Public Sub VerticalSurchargeUsesLengthOfLoadedSide()
        UnElemento(0, 6, 1, 5)
        Carica("-10", "-10", {1})
        ScriviInput()
        Assert.Equal(-40.0, SommaCarichi(), 3)
    End Sub

    ' Issue 6.3: ends -20 and -10 give -60 on the 4 m top, then -45 more on the 3 m side.
    <Fact>
    Public Sub NegativeVaryingSurchargeKeepsTriangularPart()
        UnElemento(0, 4, 0, 4)
        Carica("-20", "-10", {1})
        ScriviInput()
        Assert.Equal(-60.0, SommaCarichi(), 3)
        Carica("-20", "-10", {1}, Orizzontali:=True)
        ScriviInput()
        Assert.Equal(-105.0, SommaCarichi(), 3)
    End Sub

    ' CaricaPunti: ends 2 and 4 on the 4 m top side load 12 in all.
    <Fact>
    Public Sub CaricaPuntiLoadsTheWholeTrapezoid()
        UnElemento(0, 4, 0, 4)
        ReDim TrapElem(NrElem + 1, 2)
        TrapElem(1, 1) = 2 : TrapElem(1, 2) = 4
        CaricaPunti()
        Assert.Equal(12.0, CarPuntoV.Sum(), 3)
    End Sub

    ' Issue 6.4: one accepted element is one element, with its eight nodes.
    <Fact>
    Public Sub AddElemFormAddsOneElement()
        UnElemento(0, 4, 0, 4)
        Assert.Equal(1, NrElem)
        Assert.Equal(8, NrPunti)
        ScriviInput()
        Dim Righe = File.ReadAllLines("0FEM.FEA")
        Assert.Equal(" 1", Dopo(Righe, "Nr_Of_Elements"))
        Dim Nodi = Righe.SkipWhile(Function(S) S <> "Elem_Pt01_Pt02_Pt03_Pt04_Pt05_Pt06_Pt07_Pt08__Soil").Skip(2).Take(8)
        Assert.Equal(Enumerable.Range(1, 8), Nodi.Select(Function(S) CInt(Val(S))).OrderBy(Function(N) N))
        ' Also when its corner coordinates add up to zero, x -3..0.
        UnElemento(-3, 0, -3, 0)
        Assert.Equal(1, NrElem)
    End Sub

End Class
