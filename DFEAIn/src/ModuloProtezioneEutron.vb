Option Strict Off
Option Explicit On
Module ModuloProtezioneEutron
	'''<summary>
	''' Modulo per la protezione del programma.
	''' Controlla il file di protezione in base al giorno corrente
	''' e avvia il programma esterno di protezione.
	''' </summary>
	Public Protezia As String
	Public Sub ChiamaProtezione()
		Shell("APE201210.EXE", 2, 0)
	End Sub
	Public Sub Proteggi()
		Dim nFile As Integer
		Dim Giornoprotez As Integer
		Giornoprotez = DateAndTime.Day(Today)

		' Protezia starts as "NO", so a missing or short file jumps to the exit and leaves the
		' check failed.
		Protezia = "NO"
		On Error GoTo UscitaProtezia
		nFile = FreeFile
		FileOpen(nFile, "Filechck", OpenMode.Input)
		Dim Appo As String
		Dim i As Integer
		For i = 1 To 40
			Appo = LineInput(nFile)
			' Only the line matching today's day of month decides.
			If i = Giornoprotez Then
				If Appo = "ARCHPTRX" Then Protezia = "SI"
			End If
		Next i
		FileClose()
UscitaProtezia:
	End Sub
End Module
