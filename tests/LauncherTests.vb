Imports System.Windows.Forms
Imports FEASlope

' Jobs L1-L5 of the launcher, through FEASlopeDir's default instance as the program uses it.
Public Class LauncherTests
    Implements IDisposable

    Private ReadOnly Cartella As String = NuovaCartella()
    Private ReadOnly Finestra As FEASlopeDir

    ''' <summary>
    ''' Showing the form and pumping messages runs its start-up work first, so L1 can read 1FEMBond
    ''' without clicking anything.
    ''' </summary>
    Public Sub New()
        Finestra = Global.FEASlope.My.MyProject.Forms.FEASlopeDir
        Finestra.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Setting a default instance to Nothing disposes it, so the next test starts from a fresh
    ''' launcher and question window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Global.FEASlope.My.MyProject.Forms.FEASlopeDir = Nothing
        Global.FEASlope.My.MyProject.Forms.Veramente = Nothing
    End Sub

    <Fact>
    Public Sub L1_StartWritesDefaultBond()
        Assert.Equal("Nullo", Riga("1FEMBond", 4))
        Assert.Equal("SLOPE", Riga("1FEMBond", 10))
        Assert.Equal("VEDI", Riga("1FEMBond", 16))
        Assert.Equal("SPOSTAMENTI", Riga("1FEMBond", 22))
        Assert.Equal(29, File.ReadAllLines("1FEMBond").Length)
        Assert.False(Finestra.SEEButton.Enabled)
        Assert.False(Finestra.SPOSTButton.Enabled)
    End Sub

    <Fact>
    Public Sub L2_InputStartsEditorAndUnlocksRun()
        ProgrammaFinto(Cartella, "DFeaIn.exe")
        Finestra.ButtonINPT.PerformClick()
        Assert.True(Avviato("DFeaIn.exe"))
        Assert.True(Finestra.SEEButton.Enabled)
        Assert.True(Finestra.HIDEButton.Enabled)
        Assert.Equal("Nullo", Riga("1FEMBond", 4))
    End Sub

    <Fact>
    Public Sub L3_RunSavesOpzCalcAndStartsSolver()
        ProgrammaFinto(Cartella, "DFeaIn.exe")
        ProgrammaFinto(Cartella, "DSlopeCppSolver.exe")
        ' Results stays locked until Run has been clicked.
        Assert.False(Finestra.ButtonRslts.Enabled)
        Finestra.ButtonINPT.PerformClick()
        Finestra.HIDEButton.Checked = True
        Finestra.ButtonRn.PerformClick()
        Assert.Equal("NASCONDI", Riga("1FEMBond", 16))
        Assert.True(Avviato("DSlopeCppSolver.exe"))
        Assert.True(Finestra.ButtonRslts.Enabled)
        Assert.True(Finestra.GRAFButton.Enabled)
    End Sub

    <Fact>
    Public Sub L4_ResultsSavesOpzOutAndStartsViewer()
        For Each Nome In {"DFeaIn.exe", "DSlopeCppSolver.exe", "Fea_Res.exe"}
            ProgrammaFinto(Cartella, Nome)
        Next
        Finestra.ButtonINPT.PerformClick()
        Finestra.ButtonRn.PerformClick()
        Finestra.GRAFButton.Checked = True
        Finestra.ButtonRslts.PerformClick()
        Assert.Equal("GRAFICOFSCICLI", Riga("1FEMBond", 22))
        Assert.Equal("VEDI", Riga("1FEMBond", 16))
        Assert.True(Avviato("Fea_Res.exe"))
    End Sub

    <Fact>
    Public Sub L5_EndNoClosesTheQuestion()
        Finestra.TheEnd.PerformClick()
        Dim Domanda = Global.FEASlope.My.MyProject.Forms.Veramente
        Assert.True(Domanda.Visible)
        Assert.False(Finestra.Enabled)
        Domanda.NoButton.PerformClick()
        Assert.True(Domanda.IsDisposed)
        Assert.True(Finestra.Enabled)
    End Sub

    ' Yes ends the process, so it runs in a throwaway program of the test's own.
    <Fact>
    Public Sub L5_EndYesSavesEmptyFileApertoAndEnds()
        ' The child process creates Veramente by reflection and calls its private YesButton_Click,
        ' and it must exit with code 0.
        Assert.Equal(0, EsitoInProcessoFiglio("FEASlope.exe",
            "var f = (System.Windows.Forms.Form)System.Activator.CreateInstance(a.GetType(""FEASlope.Veramente""));" &
            " a.GetType(""FEASlope.Veramente"").GetMethod(""YesButton_Click"", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(f, new object[] { null, System.EventArgs.Empty });"))
        Assert.Equal("", Riga("1FEMBond", 4))
    End Sub

End Class
