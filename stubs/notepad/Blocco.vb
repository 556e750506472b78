' Stands in for Windows Notepad (notepad.exe), which can't be had here: shows the text file named
' by its argument in a read-only window, as the viewer's File > Print Synth Output asks.
Imports System.IO
Imports System.Windows.Forms

Module Blocco

    Sub Main(Argomenti As String())
        Dim Finestra As New Form With {.Width = 900, .Height = 600, .Text = "Notepad"}
        Dim Testo As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        Testo.Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)
        If Argomenti.Length > 0 Then
            Finestra.Text = Path.GetFileName(Argomenti(0)) & " - Notepad"
            Testo.Lines = File.ReadAllLines(Argomenti(0))
            Testo.Select(0, 0)
        End If
        Finestra.Controls.Add(Testo)
        Application.Run(Finestra)
    End Sub

End Module
