Imports System.CodeDom.Compiler
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

' The programs share files in the working directory and WinForms state: no test runs beside another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestSupport

    ' The separator line of the programs' files.
    Public Const SLAN As String = "__________________________________________________________________________"

    ' A new working directory for one test, made current, with the output folder and the folder
    ' of the test's own throwaway programs on PATH.
    Public Function NuovaCartella() As String
        Dim Cartella = Path.Combine(Path.GetTempPath(), "featest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Cartella)
        Environment.CurrentDirectory = Cartella
        Environment.SetEnvironmentVariable("PATH", Cartella & Path.PathSeparator & CartellaProgrammi() & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Return Cartella
    End Function

    ' The shared output folder holding the programs.
    Public Function CartellaProgrammi() As String
        Return Path.GetDirectoryName(New Uri(GetType(TestSupport).Assembly.CodeBase).LocalPath)
    End Function

    ' Writes a throwaway exe named Nome into Cartella: when started it writes "<Nome>.started"
    ' in its working directory.
    Public Sub ProgrammaFinto(Cartella As String, Nome As String)
        Compila(Cartella, Nome, "class P { static void Main() { System.IO.File.WriteAllText(""" & Nome & ".started"", ""ok""); } }")
    End Sub

    ' Runs Corpo (C#, with the program's assembly loaded as a) in a throwaway child program in the
    ' working directory, for a job that ends the process; returns its exit code (3 if Corpo returns).
    Public Function EsitoInProcessoFiglio(Programma As String, Corpo As String) As Integer
        Compila(Environment.CurrentDirectory, "Fine.exe", "class P { static void Main() { var a = System.Reflection.Assembly.LoadFrom(@""" &
                Path.Combine(CartellaProgrammi(), Programma) & """); " & Corpo & " System.Environment.Exit(3); } }")
        Dim Processo = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", "Fine.exe") With {.UseShellExecute = False})
        Assert.True(Processo.WaitForExit(30000))
        Return Processo.ExitCode
    End Function

    Private Sub Compila(Cartella As String, Nome As String, Sorgente As String)
        Dim Parametri As New CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(Cartella, Nome)}
        Parametri.ReferencedAssemblies.AddRange({"System.dll", "System.Windows.Forms.dll"})
        Assert.Empty(New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(Parametri, Sorgente).Errors)
    End Sub

    ' Waits for a started program's marker file.
    Public Function Avviato(Nome As String) As Boolean
        For I = 1 To 100
            If File.Exists(Nome & ".started") Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ' A sample copied into the working directory (its text changed by Cambia, when given) and opened
    ' in the input editor, as File > Open does once the dialog has given its name.
    Public Sub ApriCampione(Nome As String, Optional Cambia As Func(Of String, String) = Nothing)
        File.WriteAllText(Nome, If(Cambia, Function(T) T)(File.ReadAllText(Path.Combine(CartellaProgrammi(), Nome))))
        DFEAIn.ModDatidemo.FileAperto = Path.Combine(Environment.CurrentDirectory, Nome)
        DFEAIn.ModDatidemo.FileSemplice = Nome
        DFEAIn.ModDatidemo.ApridatiGEO(DFEAIn.ModDatidemo.FileAperto)
        DFEAIn.ModVisual.ZoomTutto()
        Global.DFEAIn.My.MyProject.Forms.FEAInput.Refresh()
    End Sub

    ' The line Passi after the first line equal to Etichetta.
    Public Function Dopo(Righe As String(), Etichetta As String, Optional Passi As Integer = 1) As String
        Return Righe(Array.IndexOf(Righe, Etichetta) + Passi)
    End Function

    ' Every node of 0FEM.FEA as "X Y BlockedX BlockedY".
    Public Function Nodi(Righe As String()) As Collections.Generic.List(Of String)
        Dim I = Array.IndexOf(Righe, "Node__X_Y__BlockedX_BlockedY_XForce_YForce") + 1
        Return Enumerable.Range(0, CInt(Dopo(Righe, "Nr_Of_Nodes"))).Select(Function(N) String.Join(" ", Righe.Skip(I + N * 6 + 1).Take(4).Select(Function(S) S.Trim()))).ToList()
    End Function

    ' Line N (1-based) of a file in the working directory.
    Public Function Riga(NomeFile As String, N As Integer) As String
        Return File.ReadAllLines(NomeFile)(N - 1)
    End Function

End Module

' Closes every modal dialog (message box, print dialog, preview) as soon as it shows, noting its type,
' so that no test waits on one. A file dialog is answered instead with FileDaAprire, when one is set,
' typed as its file name and opened, as a user would; with Accetta set, a dialog with an accept
' button (the print dialog's OK) is accepted.
Public Class GuardiaDialoghi
    Implements IDisposable

    Public ReadOnly Visti As New List(Of String)
    Public FileDaAprire As String
    Public Accetta As Boolean
    Private ReadOnly Chiusi As New HashSet(Of Form)
    Private WithEvents Orologio As New Timer With {.Interval = 200, .Enabled = True}

    Private Sub Orologio_Tick(sender As Object, e As EventArgs) Handles Orologio.Tick
        For Each Dialogo In Application.OpenForms.Cast(Of Form)().Where(Function(F) F.Modal).ToList()
            Dim Apri = Dialogo.Controls.OfType(Of Button)().FirstOrDefault(Function(B) B.Text = "Open")
            If FileDaAprire <> "" And Apri IsNot Nothing Then
                Dialogo.Controls.OfType(Of ComboBox)().First(Function(C) C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileDaAprire
                FileDaAprire = ""
                Apri.PerformClick()
                Continue For
            End If
            If Chiusi.Add(Dialogo) Then Visti.Add(Dialogo.GetType().Name)
            If Accetta And Dialogo.AcceptButton IsNot Nothing Then Dialogo.AcceptButton.PerformClick() Else Dialogo.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Orologio.Dispose()
    End Sub

End Class
