Imports System.CodeDom.Compiler

' The programs share files in the working directory and WinForms state: no test runs beside another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestSupport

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
        Dim Sorgente = "class P { static void Main() { System.IO.File.WriteAllText(""" & Nome & ".started"", ""ok""); } }"
        Dim Parametri As New CompilerParameters With {.GenerateExecutable = True, .OutputAssembly = Path.Combine(Cartella, Nome)}
        Dim Risultato = New Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(Parametri, Sorgente)
        Assert.Empty(Risultato.Errors)
    End Sub

    ' Waits for a started program's marker file.
    Public Function Avviato(Nome As String) As Boolean
        For I = 1 To 100
            If File.Exists(Nome & ".started") Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ' Line N (1-based) of a file in the working directory.
    Public Function Riga(NomeFile As String, N As Integer) As String
        Return File.ReadAllLines(NomeFile)(N - 1)
    End Function

End Module
