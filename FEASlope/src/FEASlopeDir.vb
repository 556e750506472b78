''' <summary>
''' Drives a three-stage workflow: an input editor, a solver and a post-processor, each started as a
''' separate executable with Shell. The radio buttons set the shared options OpzInput, OpzCalc and
''' OpzOut. Each launch handler kills earlier copies of its program, reloads the options with
''' ApriFileLegame, applies the selection, saves with SalvaFileLegame and then starts the program.
''' Controls unlock in stages: Load disables all option buttons, the input click enables the solver
''' options, and the run click enables the output options.
''' </summary>
Public Class FEASlopeDir

    Private Sub ButtonINPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonINPT.Click
    ' carica control dfeain per input slope
        ProtezioneOxy.Get_info()
        ProtezioneOxy.ReadKey()
        ProtezioneOxy.AAAScriveFileProtect()
        ' If GetProcessesByName or Kill raises, control jumps to L0, so any remaining matching
        ' processes stay running and the launch still goes ahead.
        On Error GoTo L0
        Dim ApplicazionedaKillare As Process
        For Each ApplicazionedaKillare In System.Diagnostics.Process.GetProcessesByName("dfeain")
            ApplicazionedaKillare.Kill()
        Next
L0:
        ' Load sets this flag to "SI" right after saving the defaults, so only the first input
        ' click skips the reload. Every later click reloads before saving.
        If RoutineAppenaAperta = "SI" Then
            RoutineAppenaAperta = "NO"
        Else
            ApriFileLegame()
        End If
        SalvaFileLegame()
        ButtonRn.Enabled = True
        SEEButton.Enabled = True
        HIDEButton.Enabled = True
        CONFIRMButton.Enabled = True
        ' Shell returns as soon as the process starts, so this form never waits for the editor to
        ' close.
        Shell("DFeaIn.exe", AppWinStyle.NormalFocus)

    End Sub

    Private Sub ButtonRn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRn.Click
    ' lancia programma di calcolo
        On Error GoTo L0
        Dim ApplicazionedaKillare As Process
        For Each ApplicazionedaKillare In System.Diagnostics.Process.GetProcessesByName("DSlopeCppSolver")
            ApplicazionedaKillare.Kill()
        Next
L0:
        ' The checks run in order SEE, CONFIRM, HIDE, so the last checked one wins. For example,
        ' SEE and HIDE both checked gives "NASCONDI".
        ApriFileLegame()
        If SEEButton.Checked = True Then
            OpzCalc = "VEDI"
        End If
        If CONFIRMButton.Checked = True Then
            OpzCalc = "CONFERMA"
        End If
        If HIDEButton.Checked = True Then
            OpzCalc = "NASCONDI"
        End If
        SalvaFileLegame()
        ' OpzCalc either equals "NASCONDI" or it doesn't, so exactly one of the two Shell calls
        ' runs.
        If OpzCalc <> "NASCONDI" Then
            Shell("DSlopeCppSolver.exe", AppWinStyle.NormalFocus)
        End If
        ' NASCONDI opens the solver minimized with focus, not as a hidden window.
        If OpzCalc = "NASCONDI" Then
            Shell("DSlopeCppSolver.exe", AppWinStyle.MinimizedFocus)
        End If
        ' The output options unlock once the solver has been started, not when it finishes.
        ButtonRslts.Enabled = True
        SPOSTButton.Enabled = True
        SATURAZButton.Enabled = True
        GRAFButton.Enabled = True

    End Sub

    Private Sub ButtonRslts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRslts.Click
    ' redirige per post-processor
        ProtezioneOxy.Get_info()
        ProtezioneOxy.ReadKey()
        ' Unlike the input click, no protect file is written here before the kill loop.
        On Error GoTo L0
        Dim ApplicazionedaKillare As Process
        For Each ApplicazionedaKillare In System.Diagnostics.Process.GetProcessesByName("Fea_Res")
            ApplicazionedaKillare.Kill()
        Next
L0:
        ApriFileLegame()
        ' Same last-wins order as the solver options: a checked GRAFButton overrides the other
        ' two.
        If SPOSTButton.Checked = True Then
            OpzOut = "SPOSTAMENTI"
        End If
        If SATURAZButton.Checked = True Then
            OpzOut = "STRESS"
        End If
        If GRAFButton.Checked = True Then
            OpzOut = "GRAFICOFSCICLI"
        End If
        SalvaFileLegame()
        Shell("Fea_Res.exe", AppWinStyle.NormalFocus)

    End Sub

    Private Sub FEASlopeDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' Clicking the form reloads the shared options.
        ApriFileLegame()

    End Sub

    Private Sub FEASlopeDir_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Focusing the form reloads the shared options.
        ApriFileLegame()

    End Sub

    Private Sub FEASlopeDir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are saved once at startup, so a saved state exists before any launch handler
        ' reloads it.
        RoutineAppenaAperta = "SI" 'rischio di chiamata esterna
        FileAperto = "Nullo"
        OpzInput = "SLOPE"
        OpzCalc = "VEDI"
        OpzOut = "SPOSTAMENTI"
        SalvaFileLegame()
        SEEButton.Enabled = False
        HIDEButton.Enabled = False
        CONFIRMButton.Enabled = False
        SPOSTButton.Enabled = False
        SATURAZButton.Enabled = False
        GRAFButton.Enabled = False

    End Sub

    Private Sub TheEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TheEnd.Click
        ' Veramente is shown on top while this form is disabled, so none of its buttons respond.
        Veramente.Visible = True
        Veramente.BringToFront()
        Me.Enabled = False

    End Sub

    Private Sub SlopeButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SlopeButton.CheckedChanged
        ' CheckedChanged also fires on uncheck. Run and Results re-read the Checked states before
        ' saving, which corrects any stale value.
        OpzInput = "SLOPE"

    End Sub

    Private Sub SEEButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SEEButton.CheckedChanged
        ' This also runs when SEEButton becomes unchecked.
        OpzCalc = "VEDI"

    End Sub

    Private Sub CONFIRMButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CONFIRMButton.CheckedChanged
        OpzCalc = "CONFERMA"

    End Sub

    Private Sub HIDEButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HIDEButton.CheckedChanged
        OpzCalc = "NASCONDI"

    End Sub

    Private Sub SPOSTButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SPOSTButton.CheckedChanged
        OpzOut = "SPOSTAMENTI"

    End Sub

    Private Sub SATURAZButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SATURAZButton.CheckedChanged
        OpzOut = "STRESS"

    End Sub

    Private Sub GRAFButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GRAFButton.CheckedChanged
        ' This also runs when GRAFButton becomes unchecked.
        OpzOut = "GRAFICOFSCICLI"

    End Sub
End Class
