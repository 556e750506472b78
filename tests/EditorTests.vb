Imports System.Drawing
Imports System.Windows.Forms
Imports DFEAIn

' Jobs I1-I14 of the input editor, through FEAInput's default instance and the forms it opens.
Public Class EditorTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder. The tests pass bare names such as "1FEMBond", "0FEM.FEA" and
    ''' "DRY_SLOPE.FEM" to File calls and compare them with Path.Combine(Cartella, ...), so they
    ''' rely on relative names resolving inside this folder.
    ''' </summary>
    Private ReadOnly Cartella As String = NuovaCartella()
    ''' <summary>
    ''' Nothing until Avvia runs. PixelDisegnati and every menu click go through this field, so each
    ''' test calls Avvia before it touches the window.
    ''' </summary>
    Private Finestra As FEAInput

    ''' <summary>
    ''' Reading a form from My.Forms creates its default instance when needed. That is why tests can
    ''' set fields on forms such as SicuroForm or ChangeXY that no click has shown yet.
    ''' </summary>
    Private ReadOnly Property Forme As Global.DFEAIn.My.MyProject.MyForms
        Get
            Return Global.DFEAIn.My.MyProject.Forms
        End Get
    End Property

    Private Sub Avvia()
        ' Takes the default instance rather than a new FEAInput, so Dispose can reset that
        ' instance and the next test starts from a fresh window. DoEvents lets Load and the first
        ' paint run before the test reads state such as OpzCalc or LarghezzaForm.
        Finestra = Global.DFEAIn.My.MyProject.Forms.FEAInput
        Finestra.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The open forms are copied to a list first, because disposing a form removes it from
        ' Application.OpenForms while that collection is being walked.
        For Each Aperta In Application.OpenForms.Cast(Of Form)().ToList()
            Aperta.Dispose()
        Next
        ' Clearing the default instance makes the next Avvia build a new FEAInput instead of
        ' reaching the disposed one.
        Global.DFEAIn.My.MyProject.Forms.FEAInput = Nothing
    End Sub

    ' Every fourth pixel below the menu bar that is not white.
    Private Function PixelDisegnati() As Integer
        ' DrawToBitmap renders the form into an off-screen bitmap, so the count does not depend on
        ' the window being in front. Counts are only compared within one test, at one window size.
        Using Immagine As New Bitmap(Finestra.Width, Finestra.Height)
            Finestra.DrawToBitmap(Immagine, New Rectangle(0, 0, Finestra.Width, Finestra.Height))
            For X = 0 To Immagine.Width - 1 Step 4
                ' Sampling one pixel in sixteen keeps GetPixel cheap. For an 800 x 600 window that
                ' is 200 columns times 135 rows (y 60 to 596), so at most 27000 samples.
                For Y = 60 To Immagine.Height - 1 Step 4
                    ' The function's own name is the counter; it starts at 0 and is returned when
                    ' the loops end.
                    If Immagine.GetPixel(X, Y).ToArgb() <> Color.White.ToArgb() Then PixelDisegnati += 1
                Next
            Next
        End Using
    End Function

    <Fact>
    Public Sub I1_StartPicksUpBond()
        File.WriteAllLines("1FEMBond", Enumerable.Range(1, 29).Select(Function(N) If(N = 4, "Nullo", If(N = 16, "NASCONDI", If(N = 22, "SATURAZIONE", "-")))))
        Avvia()
        Assert.Equal("NASCONDI", OpzCalc)
        Assert.Equal(Finestra.Width, LarghezzaForm)
        ' Run stays disabled at start; I13 shows that Check mesh enables it.
        Assert.False(Finestra.RunFEAToolStripMenuItem.Enabled)
        SalvaFileLegame()
        Assert.Equal("SATURAZIONE", Riga("1FEMBond", 22))
    End Sub

    <Fact>
    Public Sub I2_OpenShowsTheSample()
        File.Copy(Path.Combine(CartellaProgrammi(), "GW_SLOPE.FEM"), "GW_SLOPE.FEM")
        Avvia()
        ' A baseline taken before anything is loaded; once the sample is open, more than 100 extra
        ' sampled pixels must be coloured.
        Dim Empty = PixelDisegnati()
        ' The guard is told which name to answer the Open dialog with, and the click has to finish
        ' inside the Using block.
        Using Guardia As New GuardiaDialoghi With {.FileDaAprire = "GW_SLOPE.FEM"}
            Finestra.OpenToolStripMenuItem.PerformClick()
        End Using
        Assert.EndsWith("GW_SLOPE.FEM", FileAperto)
        Assert.Equal(2, NrStrati)
        Assert.True(NrElem >= 16)
        Assert.EndsWith("GW_SLOPE.FEM", Finestra.Text)
        Assert.True(PixelDisegnati() > Empty + 100)
    End Sub

    <Fact>
    Public Sub I2_DemoRefusesOtherNames()
        Avvia()
        File.Copy(Path.Combine(CartellaProgrammi(), "DRY_SLOPE.FEM"), "OTHER.FEM")
        ' FileAperto and FileSemplice are set by hand before the direct call. NrElem staying 0
        ' shows that ApridatiGEO did not read a model under this name.
        FileAperto = Path.Combine(Cartella, "OTHER.FEM")
        FileSemplice = "OTHER.FEM"
        ApridatiGEO(FileAperto)
        Assert.Equal(0, NrElem)
    End Sub

    <Fact>
    Public Sub I3_SaveWritesNothing()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Dim Prima = Directory.GetFiles(Cartella).Length
        Dim Data = File.GetLastWriteTimeUtc("DRY_SLOPE.FEM")
        ' Cleared first, so "OUTPUT" afterwards can only come from the Save click; the file count
        ' and the sample's write time show that nothing reached the disk.
        Azione = ""
        Finestra.SaveToolStripMenuItem.PerformClick()
        Assert.Equal("OUTPUT", Azione)
        Assert.Equal(Prima, Directory.GetFiles(Cartella).Length)
        Assert.Equal(Data, File.GetLastWriteTimeUtc("DRY_SLOPE.FEM"))
    End Sub

    <Fact>
    Public Sub I4_NewClearsAfterSicuroAndOpensAdd()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Finestra.NewToolStripMenuItem.PerformClick()
        Assert.Equal("CANCELLATUTTO", LavoroMouse)
        Assert.True(Forme.SicuroForm.Visible)
        ' After New only the confirmation is showing, so the model must still be loaded; it is
        ' cleared only when YES is pressed.
        Assert.True(NrElem > 0)
        Forme.SicuroForm.YESButton.PerformClick()
        Assert.Equal(0, NrElem)
        Assert.Equal(0, NrPunti)
        Assert.True(Forme.AddForm.Visible)
    End Sub

    <Fact>
    Public Sub I5_AddHubOpensEveryTool()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Finestra.AddToolStripMenuItem.PerformClick()
        Assert.False(Finestra.Enabled)
        Assert.True(Forme.AddForm.Visible)
        Dim Strumenti As New List(Of KeyValuePair(Of Button, Func(Of Form))) From {
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.ElementButton, Function() Forme.AddElemForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.GridButton, Function() Forme.AddGridForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.SoilButton, Function() Forme.Schede8),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.GWButton, Function() Forme.GeoFalda),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.EaQButton, Function() Forme.EaQuakeForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.FSButton, Function() Forme.FsForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.SurchargeButton, Function() Forme.SovraccarichiForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.RestrainButton, Function() Forme.VincoliForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.ForcesButton, Function() Forme.ForzeForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.PointButton, Function() Forme.AddPointForm),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.EditPoint, Function() Forme.PianoVirtualeZoom),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.ButtonDividi, Function() Forme.FormMoreRowCols),
            New KeyValuePair(Of Button, Func(Of Form))(Forme.AddForm.BuildTriangleButton, Function() Forme.Elem2Triangoli)}
        For Each Strumento In Strumenti
            ' Each click starts with the hub visible. The Func reads the tool's default instance
            ' only after the click, and the button name in the failure message tells which tool
            ' did not open.
            Forme.AddForm.Visible = True
            Strumento.Key.PerformClick()
            Assert.True(Strumento.Value.Invoke().Visible, Strumento.Key.Name)
        Next
        Assert.True(Finestra.Enabled)
        ' Overlap marks two points on the overlay; they are merged into one.
        Forme.AddForm.Visible = True
        Forme.AddForm.OverlapButton.PerformClick()
        Assert.Equal("SOVRAPPONIPUNTI", ZOOMS)
        Assert.True(Forme.PianoVirtualeZoom.Visible)
    End Sub

    <Fact>
    Public Sub I5_MeshFromFourNewPoints()
        Avvia()
        Finestra.AddToolStripMenuItem.PerformClick()
        Forme.AddForm.PointButton.PerformClick()
        ' The four corners of a 20 x 10 block, then three points at x 30 for the two elements
        ' added beside it.
        For Each Punto In {"0 0", "20 0", "20 10", "0 10", "30 0", "30 5", "30 10"}
            Forme.AddPointForm.XBox.Text = Punto.Split(" "c)(0)
            Forme.AddPointForm.YBox.Text = Punto.Split(" "c)(1)
            Forme.AddPointForm.AddButton.PerformClick()
        Next
        Assert.Equal(7, NrPunti)
        Forme.AddForm.Visible = True
        Forme.AddForm.GridButton.PerformClick()
        Forme.AddGridForm.ButtonContinua.PerformClick()
        Assert.True(Forme.PianoVirtualeZoom.Visible)
        ' The four corners as the overlay's double-clicks leave them.
        Pto1Grid = 1 : Pto2Grid = 2 : Pto3Grid = 3 : Pto4Grid = 4 : Nr4Pti = 4
        Forme.AddGridForm.Visible = True
        Forme.AddGridForm.BoxNrRighe.Text = "2"
        Forme.AddGridForm.BoxNrColonne.Text = "3"
        Forme.AddGridForm.BoxTipoSuolo.Text = "1"
        Forme.AddGridForm.ButtonAccetta.Enabled = True
        Forme.AddGridForm.ButtonAccetta.PerformClick()
        ' Two rows times three columns give six elements. Their corners make a 3 x 4 lattice of 12
        ' points, with 3 x 3 horizontal plus 2 x 4 vertical midsides, which is 17.
        Assert.Equal(6, NrElem)
        ' Twelve corners and seventeen midside nodes, with no empty or doubled point left over, and
        ' the three points placed for the next elements.
        Assert.Equal(32, NrPunti)
        ' Turning on nodes and restraints gives the sampled drawing something to show.
        VisNodi = "SI" : VisVincoli = "SI"
        Assert.True(PixelDisegnati() > 100)
        ' New Element on them, beside the mesh: (20,0) (30,0) (30,5) (20,5), then up to y 10.
        Dim Mezzo = Enumerable.Range(1, NrPunti).First(Function(P) XP(P) = 20 And YP(P) = 5)
        ' The node at (20,5) is looked up by coordinates because its number depends on how the
        ' grid was numbered. The two lists give the lower element (20,0) (30,0) (30,5) (20,5) and
        ' the upper one (20,5) (30,5) (30,10) (20,10).
        For Each Angoli In {({2, 5, 6, Mezzo}), ({Mezzo, 6, 7, 3})}
            Forme.AddForm.Visible = True
            Forme.AddForm.ElementButton.PerformClick()
            Forme.AddElemForm.ButtonContinua.PerformClick()
            Pto1Grid = Angoli(0) : Pto2Grid = Angoli(1) : Pto3Grid = Angoli(2) : Pto4Grid = Angoli(3) : Nr4Pti = 4
            Forme.AddElemForm.Visible = True
            Forme.AddElemForm.BoxTipoSuolo.Text = "1"
            Forme.AddElemForm.ButtonAccetta.Enabled = True
            Forme.AddElemForm.ButtonAccetta.PerformClick()
        Next
        Using Guardia As New GuardiaDialoghi()
            Finestra.CheckMeshToolStripMenuItem.PerformClick()
            Assert.Empty(Guardia.Visti)
        End Using
        Dim L = File.ReadAllLines("0FEM.FEA")
        ' 6 + 2 = 8 elements. Their left midsides at (20,2.5) and (20,7.5) already belong to the
        ' grid, which leaves five new midsides, (25,0), (30,2.5), (25,5), (30,7.5) and (25,10), so
        ' 32 + 5 = 37 nodes.
        Assert.Equal({" 8", " 37"}, {Dopo(L, "Nr_Of_Elements"), Dopo(L, "Nr_Of_Nodes")})
        Assert.Contains("30 10 1 1", Nodi(L))
    End Sub

    <Fact>
    Public Sub I6_ChangeElementsSoil()
        Avvia()
        ApriCampione("GW_SLOPE.FEM")
        Finestra.ChangeElementsToolStripMenuItem.PerformClick()
        Assert.True(Forme.PianoVirtualeZoom.Visible)
        Assert.Equal("ELEMENTI", ZOOMS)
        Assert.Equal("SelElem", ModoMouse)
        ' As a double-click on element 1 leaves it.
        ElementoSegnato = 1
        Forme.ChangeElemForm.Visible = True
        Forme.ChangeElemForm.TextSoil.Text = "2"
        Forme.ChangeElemForm.ButtonChange.PerformClick()
        Assert.Equal(2, MatElem(1))
    End Sub

    <Fact>
    Public Sub I7_DeleteElementsThroughSicuro()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Dim Elementi = NrElem
        Finestra.DeleteToolStripMenuItem.PerformClick()
        Assert.True(Forme.PianoVirtualeZoom.Visible)
        Assert.Equal("CANCELLA", LavoroMouse)
        ' As a box around the last element leaves it.
        ElSegnato(NrElem) = -1
        Forme.SicuroForm.Visible = True
        Forme.SicuroForm.YESButton.PerformClick()
        Assert.Equal(Elementi - 1, NrElem)
        ' Check Mesh then gives the bottom element beside it, x 20..25 and now the 20th, its own corners (with their freedoms).
        Using Guardia As New GuardiaDialoghi()
            Finestra.CheckMeshToolStripMenuItem.PerformClick()
        End Using
        Dim L = File.ReadAllLines("0FEM.FEA")
        ' Element blocks are 11 lines each, as I13 walks them, so the 20th block starts 19 * 11 +
        ' 1 lines past the header. Offsets 1, 3, 5 and 7 are its Pt01, Pt03, Pt05 and Pt07 lines,
        ' and a node number minus 1 indexes the zero-based list that Nodi returns.
        Dim E = Array.IndexOf(L, "Elem_Pt01_Pt02_Pt03_Pt04_Pt05_Pt06_Pt07_Pt08__Soil") + 19 * 11 + 1
        Dim Punti = Nodi(L)
        Assert.Equal({"20 0 0 0", "20 2 1 1", "25 2 1 1", "25 0 0 0"}, {1, 3, 5, 7}.Select(Function(K) Punti(CInt(L(E + K)) - 1)))
    End Sub

    <Fact>
    Public Sub I8_UndoRecallsTheSnapshot()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Dim X = XP(1)
        ' Point 1 is picked as ChangeXY expects before Change is pressed. The edit is 5 m to the
        ' left, and Undo must restore the saved X and bring the snapshot counter back to 0.
        PuntoEvidente = 1
        Forme.ChangeXY.Visible = True
        Forme.ChangeXY.XText.Text = Str(X - 5)
        Forme.ChangeXY.Change.PerformClick()
        Assert.Equal(X - 5, XP(1))
        Finestra.UndoToolStripMenuItem.PerformClick()
        Assert.Equal(X, XP(1))
        Assert.Equal(0, NumeroSalva)
    End Sub

    <Fact>
    Public Sub I9_SingleTriangle()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Finestra.TriangoloToolStripMenuItem.PerformClick()
        Assert.True(Forme.ElemTriangoloForm.Visible)
        Assert.True(Forme.PianoVirtualeZoom.Visible)
        ' The single-triangle mode is type 1; SelezionaButton then switches the mouse job to
        ' picking corners.
        Assert.Equal(1, TipoTriangolo)
        Forme.ElemTriangoloForm.SelezionaButton.PerformClick()
        Assert.Equal("TRIANGOLO", LavoroMouse)
        ' The three corners of element 1 as the overlay's double-clicks leave them.
        Pto1Grid = ELEM(1, 1) : Pto2Grid = ELEM(1, 3) : Pto3Grid = ELEM(1, 5)
        Forme.ElemTriangoloForm.ButtonChange.PerformClick()
        ' Corner 3 goes onto the side 1-5: the element becomes a triangle.
        Assert.Equal((XP(ELEM(1, 1)) + XP(ELEM(1, 5))) / 2, XP(ELEM(1, 3)), 3)
        Assert.Equal((YP(ELEM(1, 1)) + YP(ELEM(1, 5))) / 2, YP(ELEM(1, 3)), 3)
    End Sub

    <Fact>
    Public Sub I10_VisualizeSetsWhatPaintDraws()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        ' The baseline is taken with soils drawn; turning soils off must then leave fewer coloured
        ' pixels, even with the other layers on.
        Dim Suoli = PixelDisegnati()
        Finestra.VisualizeToolStripMenuItem.PerformClick()
        Assert.True(Forme.VisualizzaForm.Visible)
        Forme.VisualizzaForm.SuoliCheck.Checked = False
        Forme.VisualizzaForm.VincoliCheck.Checked = True
        Forme.VisualizzaForm.ElementiCheck.Checked = True
        Forme.VisualizzaForm.NodiNRChech.Checked = True
        Forme.VisualizzaForm.CarichiCheck.Checked = True
        ' A downward (negative) load on element 1, as SovraccarichiForm leaves it.
        Sovracc1V(1) = -10 : Sovracc2V(1) = -20
        Forme.VisualizzaForm.Close.PerformClick()
        Assert.Equal("NO", VisSuoli)
        Assert.Equal("SI", VisVincoli)
        Assert.Equal("SI", VisNumElementi)
        Assert.Equal("SI", VisNumNodi)
        Assert.Equal("SI", VisCarichi)
        Assert.True(PixelDisegnati() < Suoli)
    End Sub

    ' A load rising from zero on element 10, whose top side ends at (15, 6.5): its bar at that end
    ' is the tallest, one seventh of the window, and stands on the node itself.
    <Fact>
    Public Sub I10_LoadsDrawnOnTheirNodes()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        VisSuoli = "NO" : VisCarichi = "SI"
        Sovracc1V(10) = 0 : Sovracc2V(10) = -10
        Dim X, Y As Single
        ' Converts model coordinates to pixel coordinates through the ByRef X and Y.
        CoordDaSlopeADis(15, 6.5, X, Y)
        Using Immagine As New Bitmap(Finestra.Width, Finestra.Height)
            Finestra.DrawToBitmap(Immagine, New Rectangle(0, 0, Finestra.Width, Finestra.Height))
            ' Checks a pixel 2 px below the top of a bar one seventh of the window high, straight
            ' above the node. For a window 700 px high that is 98 px above (X, Y).
            Assert.NotEqual(Color.White.ToArgb(), Immagine.GetPixel(CInt(X), CInt(Y) - Finestra.Height \ 7 + 2).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub I11_ToleranceAndCounts()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Finestra.ToleranceToolStripMenuItem.PerformClick()
        Assert.True(Forme.FormTolleranze.Visible)
        Forme.FormTolleranze.TolTextBox.Text = "0.002"
        Forme.FormTolleranze.AccettaButton.PerformClick()
        ' TOL must take the typed value as a Single; the Controllo label must then report the
        ' element count in Str format, with its leading space.
        Assert.Equal(0.002F, TOL)
        Finestra.ControlloToolStripMenuItem.PerformClick()
        Assert.Equal("Number of Elements = " & Str(NrElem), Forme.ControlloGeneraleForm.LabelNrElem.Text)
    End Sub

    <Fact>
    Public Sub I12_Zooms()
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Dim Scala = FattScalaDis
        Finestra.ZoomInToolStripMenuItem.PerformClick()
        ' Zoom in doubles the scale and zoom out halves it, so in, out, out ends at half the
        ' start. Zoom All restores the scale the sample opened with.
        Assert.Equal(Scala * 2, FattScalaDis)
        Finestra.ZoomOutToolStripMenuItem.PerformClick()
        Finestra.ZoomOutToolStripMenuItem.PerformClick()
        Assert.Equal(Scala / 2, FattScalaDis)
        Finestra.ZoomAllToolStripMenuItem.PerformClick()
        Assert.Equal(Scala, FattScalaDis)
        Finestra.ZoomWindowToolStripMenuItem.PerformClick()
        Assert.Equal("ZOOMFINESTRA", LavoroMouse)
        Dim Piano = Forme.PianoVirtualeZoom
        Assert.True(Piano.Visible)
        ' Two clicks on the overlay give a window a quarter of the form wide and high.
        Dim Clic = GetType(PianoVirtualeZoom).GetMethod("PianoVirtualeZoom_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each Angolo In {New Point(Piano.Left + Piano.Width \ 4, Piano.Top + Piano.Height \ 4), New Point(Piano.Left + Piano.Width \ 2, Piano.Top + Piano.Height \ 2)}
            Cursor.Position = Angolo
            Application.DoEvents()
            Clic.Invoke(Piano, {Piano, EventArgs.Empty})
        Next
        ' A window a quarter of the form across would ideally give four times the scale; the test
        ' asks only for more than three.
        Assert.True(FattScalaDis > Scala * 3)
        ' The second corner finishes the zoom window and disposes the overlay.
        Assert.True(Piano.IsDisposed)
    End Sub

    <Fact>
    Public Sub I13_CheckMeshWritesTheFiles()
        Avvia()
        ApriCampione("GW_SLOPE.FEM")
        Using Guardia As New GuardiaDialoghi()
            Finestra.CheckMeshToolStripMenuItem.PerformClick()
            Assert.Empty(Guardia.Visti)
        End Using
        Assert.Equal("CHCKSLOPE", LavoroMouse)
        Assert.True(Finestra.RunFEAToolStripMenuItem.Enabled)
        Assert.Equal(29, File.ReadAllLines("1FEMBond").Length)
        Assert.Equal(FileAperto, Riga("1FEMBond", 4))
        Assert.Equal("File_Steering", Riga("0FEMSteering", 1))
        ' For GW_SLOPE's 24 elements that is 2 * 24 + 3 = 51 lines.
        Assert.Equal(2 * NrElem + 3, File.ReadAllLines("0FEMSteering").Length)
        Dim L = File.ReadAllLines("0FEM.FEA")
        Assert.StartsWith("_FEA_Slope_2013", L(0))
        Assert.Equal({" .0001", " 144", "Y", " 1", " 2"}, {L(4), L(7), L(9), L(23), L(27)})
        ' Strata: 9 lines each from line 30, the first the stratum's number.
        Assert.Equal(" 1", L(29))
        ' The second stratum's 9 lines, from its number to its colour, start 9 lines after the
        ' first one's.
        Assert.Equal({" 2", " 20", " 10.19", " 32", " 0", " 15", " .3", " 40000", "Gray"}, L.Skip(29 + 9).Take(9))
        ' Past the two strata (29 + 18), which makes the ELEMENTS_CHARACTERIZATION header index
        ' 48.
        Dim I = 29 + 2 * 9 + 1
        Assert.Equal({"ELEMENTS_CHARACTERIZATION", " 24"}, {L(I), L(I + 2)})
        For E = 0 To 23
            ' In each 11-line block the 8 node lines follow the first line, each within 1..93; the
            ' block's last line is SLAN.
            Dim Nodi = L.Skip(I + 5 + E * 11 + 1).Take(8).Select(Function(S) CInt(Val(S)))
            Assert.All(Nodi, Sub(N) Assert.InRange(N, 1, 93))
            Assert.Equal(SLAN, L(I + 5 + E * 11 + 10))
        Next
        ' Skips the five header lines, the 24 blocks and one more line to reach the nodes section.
        I += 5 + 24 * 11 + 1
        Assert.Equal({"NODES_DEFINITION_Only_Positive_Co_Ordinates", " 93"}, {L(I), L(I + 2)})
        ' Node entries are 6 lines each, so 93 * 6 lines lead to the safety-factor section.
        I += 5 + 93 * 6 + 1
        Assert.Equal({"SET_OF_SAFETY_FACTORS_&_FEM_ITERATION_PARAMETERS", " 6", " 1", " 1"}, {L(I), L(I + 2), L(I + 4), L(I + 5)})
        Assert.Equal({" 2", " 500"}, {Dopo(L, "Safety_Factor_For_First_No_Convergence"), Dopo(L, "Limit_Nr_Of_Iteration_For_Convergence")})
        ' A sample with no surcharge and no seismic input ends with these five lines.
        Assert.Equal({"NO_Elements_With_External_Surcharge", "NO_Seismic_Actions", SLAN, "DATA_END", SLAN}, L.Skip(L.Length - 5))
    End Sub

    ' Check Mesh after deleting the two neighbours of DRY_SLOPE's first or last element: that
    ' element, left on its own, is dropped and the other 21 are prepared.
    <Theory>
    <InlineData(2, 5)>
    <InlineData(20, 23)>
    Public Sub I13_CheckMeshDropsAnIsolatedElement(Vicino1 As Integer, Vicino2 As Integer)
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Finestra.DeleteToolStripMenuItem.PerformClick()
        ' The two marked neighbours are removed together by one YES; Check Mesh then has to drop
        ' the element left on its own without showing any dialog.
        ElSegnato(Vicino1) = -1 : ElSegnato(Vicino2) = -1
        Forme.SicuroForm.Visible = True
        Forme.SicuroForm.YESButton.PerformClick()
        Using Guardia As New GuardiaDialoghi()
            Finestra.CheckMeshToolStripMenuItem.PerformClick()
            Assert.Empty(Guardia.Visti)
        End Using
        Dim L = File.ReadAllLines("0FEM.FEA")
        Assert.Equal({" 21", " 84"}, {Dopo(L, "Nr_Of_Elements"), Dopo(L, "Nr_Of_Nodes")})
    End Sub

    <Fact>
    Public Sub I14_RunStartsTheSolver()
        ' Puts an executable named DSlopeCppSolver.exe in the folder; Avviato then reports whether
        ' Run started it. Check mesh comes first because Run stays disabled until then.
        ProgrammaFinto(Cartella, "DSlopeCppSolver.exe")
        Avvia()
        ApriCampione("DRY_SLOPE.FEM")
        Finestra.CheckMeshToolStripMenuItem.PerformClick()
        Finestra.RunFEAToolStripMenuItem.PerformClick()
        Assert.True(Avviato("DSlopeCppSolver.exe"))
    End Sub

End Class
