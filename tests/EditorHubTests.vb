Imports System.Collections.Generic
Imports System.Windows.Forms
Imports DFEAIn

' Job I5: the Add hub's tools, from Edit > Add through AddForm and the tool's own buttons to
' Action > Check Mesh and the 0FEM.FEA it writes (issue 11).
Public Class EditorHubTests
    Implements IDisposable

    Private ReadOnly Cartella As String = NuovaCartella()
    Private ReadOnly Guardia As New GuardiaDialoghi()
    Private ReadOnly Finestra As FEAInput = Global.DFEAIn.My.MyProject.Forms.FEAInput
    ' What the editor's message loop would end on (an error in Paint, say), noted instead.
    Private ReadOnly Errori As New List(Of String)
    Private ReadOnly Annota As Threading.ThreadExceptionEventHandler = Sub(S, E) Errori.Add(E.Exception.Message)

    Public Sub New()
        AddHandler Application.ThreadException, Annota
    End Sub

    Private ReadOnly Property Forme As Global.DFEAIn.My.MyProject.MyForms
        Get
            Return Global.DFEAIn.My.MyProject.Forms
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Guardia.Dispose()
        RemoveHandler Application.ThreadException, Annota
        For Each Aperta In Application.OpenForms.Cast(Of Form)().ToList()
            Aperta.Dispose()
        Next
        Global.DFEAIn.My.MyProject.Forms.FEAInput = Nothing
    End Sub

    ' The editor showing a sample as File > Open leaves it, then Edit > Add.
    Private Sub Aggiungi(Nome As String)
        Finestra.Show()
        ApriCampione(Nome)
        Finestra.AddToolStripMenuItem.PerformClick()
    End Sub

    ' Action > Check Mesh, reached on the main window; the lines of the 0FEM.FEA it writes.
    Private Function Controlla() As String()
        Assert.True(Finestra.Enabled)
        Finestra.CheckMeshToolStripMenuItem.PerformClick()
        Assert.Empty(Guardia.Visti)
        Assert.Empty(Errori)
        Return File.ReadAllLines("0FEM.FEA")
    End Function

    ' A click on the overlay over the model point (X, Y).
    Private Sub ClicSu(X As Single, Y As Single)
        Dim Piano = Forme.PianoVirtualeZoom
        Dim Xd, Yd As Integer
        CoordDaSlopeADis(X, Y, Xd, Yd)
        Cursor.Position = New Drawing.Point(Piano.Left + 10 + Xd, Piano.Top + 29 + Yd)
        Application.DoEvents()
        GetType(PianoVirtualeZoom).GetMethod("PianoVirtualeZoom_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Piano, {Piano, EventArgs.Empty})
    End Sub

    ' Add Mesh on a model with no points yet: a click on the overlay picks no corner.
    <Fact>
    Public Sub I5_MeshPickOnAnEmptyModelPicksNothing()
        Finestra.Show()
        Assert.Equal(0, NrPunti)
        Finestra.AddToolStripMenuItem.PerformClick()
        Forme.AddForm.GridButton.PerformClick()
        Forme.AddGridForm.ButtonContinua.PerformClick()
        ClicSu(5, 5)
        Assert.Equal(0, Nr4Pti)
        Assert.Empty(Errori)
    End Sub

    ' Build Triangle(s) on element El along the diagonal from node 1 (Dal1) or node 3, as a
    ' double-click on it leaves it.
    Private Sub Triangoli(El As Integer, Dal1 As Boolean)
        Finestra.AddToolStripMenuItem.PerformClick()
        Forme.AddForm.BuildTriangleButton.PerformClick()
        If Dal1 Then Forme.Elem2Triangoli.RadioTriangolo2.PerformClick() Else Forme.Elem2Triangoli.RadioTriangolo3.PerformClick()
        ElemInAnalisi = El
        ElSegnato(El) = -1
        Forme.Elem2Triangoli.Button1.PerformClick()
    End Sub

    ' More Rows/Cols: Divide! on element El's column (Vert) or row, as a double-click on it leaves it.
    Private Sub Dividi(El As Integer, Vert As Boolean)
        Finestra.AddToolStripMenuItem.PerformClick()
        Forme.AddForm.ButtonDividi.PerformClick()
        ElementoSegnato = El
        If Vert Then Forme.FormMoreRowCols.RadioVert.PerformClick() Else Forme.FormMoreRowCols.RadioOrizz.PerformClick()
        Forme.FormMoreRowCols.ButtonVedi.PerformClick()
        Forme.FormMoreRowCols.ButtonRidefinisci.PerformClick()
        Forme.FormMoreRowCols.ButtonChiudi.PerformClick()
    End Sub

    ' Edit > Delete on elements Els, as a box around them and Yes leave it.
    Private Sub Cancella(ParamArray Els() As Integer)
        Finestra.DeleteToolStripMenuItem.PerformClick()
        For Each El In Els
            ElSegnato(El) = -1
        Next
        Forme.SicuroForm.Visible = True
        Forme.SicuroForm.YESButton.PerformClick()
    End Sub

    ' Check Mesh gives Quanti nodes, each at its own point: a node that elements share has one number.
    Private Sub NodiDistinti(Quanti As Integer)
        Dim Punti = Nodi(Controlla()).Select(Function(N) String.Join(" ", N.Split(" "c).Take(2))).ToList()
        Assert.Equal(Quanti, Punti.Count)
        Assert.Equal(Quanti, Punti.Distinct().Count())
    End Sub

    ' Each tool ended as the user ends it: the picking overlay left through its Action menu, the
    ' tool forms by their own buttons.
    <Fact>
    Public Sub I5_ToolsGiveBackTheMainWindow()
        Aggiungi("DRY_SLOPE.FEM")
        Dim Strumenti As New Dictionary(Of String, Action) From {
            {"EditPoint", Sub() Forme.PianoVirtualeZoom.ActionToolStripMenuItem.PerformClick()},
            {"OverlapButton", Sub() Forme.PianoVirtualeZoom.ActionToolStripMenuItem.PerformClick()},
            {"BuildTriangleButton", Sub() Forme.Elem2Triangoli.Button2.PerformClick()},
            {"ButtonDividi", Sub() Forme.FormMoreRowCols.ButtonChiudi.PerformClick()},
            {"FSButton", Sub() Forme.FsForm.AccettaButton.PerformClick()}}
        For Each Strumento In Strumenti
            Finestra.AddToolStripMenuItem.PerformClick()
            Assert.False(Finestra.Enabled)
            CType(Forme.AddForm.Controls(Strumento.Key), Button).PerformClick()
            Strumento.Value.Invoke()
            Assert.True(Finestra.Enabled, Strumento.Key)
        Next
    End Sub

    ' Soils 3 and 4 added on GW_SLOPE's two: one Mohr-Coulomb, one Hoek-Brown.
    <Fact>
    Public Sub I5_GeotechFourSoils()
        Aggiungi("GW_SLOPE.FEM")
        Forme.AddForm.NrSoilText.Text = "4"
        Forme.AddForm.SoilButton.PerformClick()
        Dim Schede = Forme.Schede8
        Schede.ToolStripButton3.PerformClick()
        Schede.PhiText.Select()
        Schede.GamatText.Text = "18" : Schede.PhiText.Text = "28" : Schede.PsiText.Text = "0" : Schede.CoeText.Text = "5"
        Schede.NuText.Text = "0.3" : Schede.EYoungText.Text = "20" : Schede.ColoreComboBox.Text = "Green"
        Schede.OKButton.PerformClick()
        Schede.ToolStripButton4.PerformClick()
        Schede.TabCriterion.SelectTab(1)
        Schede.SciText.Select()
        Schede.GamatText.Text = "25" : Schede.SciText.Text = "50" : Schede.Mitext.Text = "10" : Schede.GSIText.Text = "50" : Schede.DText.Text = "0"
        Schede.TextGamaHB.Text = "20" : Schede.TextHHB.Text = "10" : Schede.ColoreComboBox.Text = "Red"
        Schede.OKButton.PerformClick()
        Schede.CloseButton.PerformClick()
        Forme.AddForm.Close()
        Dim Righe = Controlla()
        Assert.Equal(" 4", Dopo(Righe, "Nr_Of_Strata"))
        Dim Strati = Righe.Skip(Array.IndexOf(Righe, "MatType_Gamat_Gama1_Phi_Psi_C_nu_E_ColElem") + 1).Take(36).ToArray()
        Assert.Equal({" 20", " 10.19", " 32"}, Strati.Skip(10).Take(3))
        Assert.Equal({" 3", " 18", " 18", " 28", " 0", " 5", " .3", " 20000", "Green"}, Strati.Skip(18).Take(9))
        Assert.Equal({" 4", " 25", " 25", " 59.8", " 59.8", " 375.75", " .25", " 7071100", "Red"}, Strati.Skip(27).Take(9))
    End Sub

    ' Geotech's forward button with GW_SLOPE's two soils keeps the first window.
    <Fact>
    Public Sub I5_GeotechForwardWithTwoSoils()
        Aggiungi("GW_SLOPE.FEM")
        Forme.AddForm.SoilButton.PerformClick()
        Dim Schede = Forme.Schede8
        Schede.ToolStripButton9.PerformClick()
        Assert.Equal("/ Layer  1 /", Schede.ToolStripButton1.Text)
        Schede.ToolStripButton2.PerformClick()
        Assert.Equal("SOIL TYPE  2", Schede.LayerLabel.Text)
    End Sub

    ' Stress Type on GW_SLOPE: effective acting and resisting stresses (type 3), kept when the window
    ' is opened again.
    <Fact>
    Public Sub I5_StressType()
        Aggiungi("GW_SLOPE.FEM")
        Forme.AddForm.GWButton.PerformClick()
        Forme.GeoFalda.RadioButton4.PerformClick()
        Forme.GeoFalda.ButtonAccetta.PerformClick()
        Forme.GeoFalda.ButtonClose.PerformClick()
        ' Opened again and accepted as it shows, the window keeps type 3.
        Forme.AddForm.GWButton.PerformClick()
        Forme.GeoFalda.ButtonAccetta.PerformClick()
        Forme.GeoFalda.ButtonClose.PerformClick()
        Forme.AddForm.Close()
        Dim Righe = Controlla()
        Assert.Equal({"Y", "E", "E", " 3"}, {Dopo(Righe, "Present_Any_Saturated_Soil?"), Dopo(Righe, "Type_Of_Acting_Stresses"), Dopo(Righe, "Type_Of_Resisting_Stresses"), Dopo(Righe, "Type_Of_Groundwater")})
    End Sub

    <Fact>
    Public Sub I5_EaQuake()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.EaQButton.PerformClick()
        Dim Sisma = Forme.EaQuakeForm
        Sisma.AsuGHorText.Text = "0.15" : Sisma.AsuGVertText.Text = "0.05"
        Sisma.VersoSx.PerformClick()
        Sisma.VersoAlto.PerformClick()
        Sisma.ElevTopText.Text = "12" : Sisma.ElevBottomText.Text = "6" : Sisma.STTopText.Text = "1.2" : Sisma.STBottomText.Text = "1"
        Sisma.ButtonOK.PerformClick()
        Sisma.ButtonClose.PerformClick()
        Forme.AddForm.Close()
        Dim Righe = Controlla()
        Assert.Equal({" .15", "-1", " .05", " 1", " 12", " 1.2", " 6", " 1"}, Enumerable.Range(1, 8).Select(Function(N) Dopo(Righe, "EarthQuake_Parameters", 2 + 2 * N)))
    End Sub

    ' Restraints: X and Y blocked on the toe's right end (node 85, X only in the sample).
    <Fact>
    Public Sub I5_Restraints()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.RestrainButton.PerformClick()
        Forme.VincoliForm.BloccaXYButton.PerformClick()
        ' As a box around the node leaves it.
        PtoSegnato(85) = -1
        Forme.VincoliForm.AccettaButton.PerformClick()
        Assert.Contains("30 6 0 0", Nodi(Controlla()))
    End Sub

    ' Edit Point: the crest corner at (5, 12) raised by half a metre; the midside nodes beside it follow.
    <Fact>
    Public Sub I5_EditPoint()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.EditPoint.PerformClick()
        ' As a double-click on the corner leaves it.
        PuntoEvidente = 15
        Forme.ChangeXY.Visible = True
        Forme.ChangeXY.YText.Text = "12.5"
        Forme.ChangeXY.Change.PerformClick()
        Dim Punti = Nodi(Controlla())
        Assert.Contains("5 12.5 1 1", Punti)
        Assert.Contains("2.5 12.25 1 1", Punti)
        Assert.DoesNotContain("5 12 1 1", Punti)
    End Sub

    ' Overlap 2 Points: a new point beside the crest corner (5, 12) and the corner, boxed left to
    ' right, become one at the new point's place.
    <Fact>
    Public Sub I5_OverlapTwoPoints()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.PointButton.PerformClick()
        Forme.AddPointForm.XBox.Text = "5.5"
        Forme.AddPointForm.YBox.Text = "12"
        Forme.AddPointForm.AddButton.PerformClick()
        Forme.AddPointForm.CloseButton.PerformClick()
        Finestra.AddToolStripMenuItem.PerformClick()
        Forme.AddForm.OverlapButton.PerformClick()
        ClicSu(4.8, 12.2)
        ClicSu(5.7, 11.8)
        Forme.PianoVirtualeZoom.ActionToolStripMenuItem.PerformClick()
        Dim Righe = Controlla()
        Assert.Equal(" 93", Dopo(Righe, "Nr_Of_Nodes"))
        Assert.Contains("5.5 12 1 1", Nodi(Righe))
        Assert.DoesNotContain("5 12 1 1", Nodi(Righe))
    End Sub

    ' Surcharge on a box drawn from the bottom right to the top left around elements 6, 7, 10
    ' and 11 (x 5..15, y 2..8).
    <Fact>
    Public Sub I5_SurchargeBoxDrawnBackwards()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.SurchargeButton.PerformClick()
        Dim Sovraccarichi = Forme.SovraccarichiForm
        Sovraccarichi.Seleziona.PerformClick()
        ClicSu(15.5, 1.5)
        ClicSu(4.5, 8.5)
        Sovraccarichi.TextQ1.Text = "-10" : Sovraccarichi.TextQ2.Text = "-10"
        Sovraccarichi.Accetta.PerformClick()
        Forme.AddForm.Close()
        Assert.Equal(" 4", Dopo(Controlla(), "Nr_Of_Elements_With_External_Surcharge"))
    End Sub

    ' Build Triangle(s), case B: element 9 on the slope split along its diagonal (10, 8)-(15, 9).
    <Fact>
    Public Sub I5_BuildTriangles()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.BuildTriangleButton.PerformClick()
        Forme.Elem2Triangoli.RadioTriangolo2.PerformClick()
        ' As a double-click on element 9 leaves it.
        ElemInAnalisi = 9
        ElSegnato(9) = -1
        Forme.Elem2Triangoli.Button1.PerformClick()
        Dim Righe = Controlla()
        Assert.Equal({" 25", " 96"}, {Dopo(Righe, "Nr_Of_Elements"), Dopo(Righe, "Nr_Of_Nodes")})
        Assert.Contains("12.5 8.5 1 1", Nodi(Righe))
    End Sub

    ' Triangles at the foot of a shorter first column: the second column's two lower elements,
    ' with nothing on their left, are numbered from their own side.
    <Fact>
    Public Sub I5_BuildTrianglesAboveTheFootOfTheNextColumn()
        Aggiungi("DRY_SLOPE.FEM")
        Triangoli(2, True)
        Cancella(4, 5)
        NodiDistinti(90)
    End Sub

    ' Triangles at the foot of the column that Divide! adds (elements 25 to 28, third from the
    ' left): the fourth column's middle line starts after their diagonal.
    <Fact>
    Public Sub I5_BuildTrianglesAtTheFootOfADividedColumn()
        Aggiungi("DRY_SLOPE.FEM")
        Dividi(5, True)
        Triangoli(28, False)
        NodiDistinti(110)
    End Sub

    ' Triangles in the first column under a row that Divide! adds there (element 25, numbered out
    ' of order), with nothing right of the element below them.
    <Fact>
    Public Sub I5_BuildTrianglesUnderADividedRow()
        Aggiungi("DRY_SLOPE.FEM")
        Dividi(2, False)
        Triangoli(3, False)
        Cancella(9)
        NodiDistinti(115)
    End Sub

    ' More Rows/Cols: Divide! on the column of element 5 (four elements) doubles it.
    <Fact>
    Public Sub I5_MoreRowsColsDividesAColumn()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.ButtonDividi.PerformClick()
        Dim Dividi = Forme.FormMoreRowCols
        ' As a double-click on element 5 leaves it.
        ElementoSegnato = 5
        Dividi.RadioVert.PerformClick()
        Dividi.ButtonVedi.PerformClick()
        Dividi.ButtonRidefinisci.PerformClick()
        Dividi.ButtonChiudi.PerformClick()
        Dim Righe = Controlla()
        Assert.Equal({" 28", " 107"}, {Dopo(Righe, "Nr_Of_Elements"), Dopo(Righe, "Nr_Of_Nodes")})
    End Sub

    ' The same with horizontal chosen after vertical without a click, as the keyboard does: the
    ' row of element 5 (six elements) is doubled.
    <Fact>
    Public Sub I5_MoreRowsColsHorizontalByKeyboard()
        Aggiungi("DRY_SLOPE.FEM")
        Forme.AddForm.ButtonDividi.PerformClick()
        Dim Dividi = Forme.FormMoreRowCols
        ElementoSegnato = 5
        Dividi.RadioVert.PerformClick()
        Dividi.RadioOrizz.Checked = True
        Dividi.ButtonVedi.PerformClick()
        Dividi.ButtonRidefinisci.PerformClick()
        Dividi.ButtonChiudi.PerformClick()
        Dim Righe = Controlla()
        Assert.Equal({" 30", " 113"}, {Dopo(Righe, "Nr_Of_Elements"), Dopo(Righe, "Nr_Of_Nodes")})
    End Sub

End Class
