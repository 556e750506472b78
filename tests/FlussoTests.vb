Imports System.Linq
Imports System.Windows.Forms

' The programs joined as a user runs them: the launcher's Input, the input editor opening a sample
' by File > Open and checking its mesh, the launcher's Run starting the solver stand-in from the
' output folder, and the results viewer opening what the solver wrote.
Public Class FlussoTests
    Implements IDisposable

    Private ReadOnly Cartella As String = NuovaCartella()
    Private ReadOnly Guardia As New GuardiaDialoghi()

    Public Sub Dispose() Implements IDisposable.Dispose
        Guardia.Dispose()
        For Each Aperta In Application.OpenForms.Cast(Of Form)().ToList()
            Aperta.Dispose()
        Next
        Global.FEASlope.My.MyProject.Forms.FEASlopeDir = Nothing
        Global.DFEAIn.My.MyProject.Forms.FEAInput = Nothing
        Global.FEA_Res.My.MyProject.Forms.Principale = Nothing
    End Sub

    <Fact>
    Public Sub S1_RunOnAPreparedSampleWritesWhatTheViewerOpens()
        ProgrammaFinto(Cartella, "DFeaIn.exe")
        ProgrammaFinto(Cartella, "Fea_Res.exe")
        Dim Lanciatore = Global.FEASlope.My.MyProject.Forms.FEASlopeDir
        Lanciatore.Show()
        Lanciatore.ButtonINPT.PerformClick()

        Dim Editor = Global.DFEAIn.My.MyProject.Forms.FEAInput
        Editor.Show()
        File.Copy(Path.Combine(CartellaProgrammi(), "DRY_SLOPE.FEM"), "DRY_SLOPE.FEM")
        Guardia.FileDaAprire = "DRY_SLOPE.FEM"
        Editor.OpenToolStripMenuItem.PerformClick()
        Editor.CheckMeshToolStripMenuItem.PerformClick()
        ' The viewer ends on any other name than the model's, line 4 of 1FEMBond
        Assert.Equal(Path.Combine(Cartella, "DRY_SLOPE.FEM"), Riga("1FEMBond", 4))

        Lanciatore.HIDEButton.Checked = True
        Lanciatore.ButtonRn.PerformClick()
        For I = 1 To 600
            If File.Exists("Cont02.txt") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Threading.Thread.Sleep(500)
        Lanciatore.ButtonRslts.PerformClick()
        Assert.True(Avviato("Fea_Res.exe"))

        Dim Risultati = Global.FEA_Res.My.MyProject.Forms.Principale
        Risultati.Show()
        Application.DoEvents()
        Assert.Equal(DFEAIn.ModElem.NrPunti, FEA_Res.ModuloDati.NrPunti)
        Assert.True(FEA_Res.ModuloDati.FaseUlt >= 1)
        Assert.True(FEA_Res.ModuloDati.Y0.Skip(1).Take(FEA_Res.ModuloDati.NrPunti).Min() < 0)
        Assert.Equal("DRY_SLOPE.FEM", FEA_Res.Modulo_Servizio.FileSemplice)
        Assert.Empty(Guardia.Visti)
    End Sub

End Class
