' Keeps undo snapshots of the calculation grid as numbered text files. SalvataggioGrid writes the
' points and elements to the file named by NomeSalva plus a step digit, RichiamaGrid reads that
' file back in the same line order, and KillFiles deletes files from step NumeroSalva down to 1.
' NumeroSalva is the shared step counter that picks the file each call uses.
Option Strict Off
Option Explicit On
Module ModUndo

	Public NomeSalva As String
	Public NumeroSalva As Integer
	' in riferimento ai frame di salvataggio e undo
	Public Sub KillFiles(ByVal FileNr As Object)
		Dim stringa As String

		' File di salvataggio per undo
		On Error GoTo uscita ' in caso il file non esista

		' Cancella i File
		Do Until NumeroSalva = 0
			' Left keeps only the first character of the number's text, so with NomeSalva "undo"
			' step 3 gives "undo3", while steps 1 and 12 both give "undo1".
			stringa = NomeSalva & Left(NumeroSalva, 1)
			' A missing file makes Kill raise an error, so control jumps to uscita and any
			' lower-numbered files are left in place.
			Kill(stringa)
			NumeroSalva = NumeroSalva - 1
		Loop
uscita:
		NumeroSalva = 1
	End Sub
	Public Sub RichiamaGrid(ByVal FileNr As Object)
		Dim stringa As String
		Dim i As Integer
		Dim j As Integer
		Dim h As Integer
		Dim dato As String

		' File di salvataggio per undo
		If NumeroSalva = 0 Then ' Annullato il primo passo
			' nessuna operazione
		Else
			stringa = NomeSalva & Left(NumeroSalva, 1)

			h = FreeFile ' Salvataggio della griglia di calcolo

			FileOpen(h, stringa, OpenMode.Input)

			' Layout is point count, four lines per point, a separator, element count, then
			' fourteen lines per element, matching SalvataggioGrid's write order.
			dato = LineInput(h)
			ModElem.NrPunti = Val(dato)

			' Arrays are sized one past the count because indexing starts at 1, and only LIBERTA
			' columns 1 and 2 are restored.
			ReDim ModDatidemo.XP(ModElem.NrPunti + 1)
			ReDim ModDatidemo.YP(ModElem.NrPunti + 1)
			ReDim ModElem.LIBERTA(ModElem.NrPunti + 1, 3)

			' caricamento dei punti
			For i = 1 To ModElem.NrPunti
				dato = LineInput(h)
				ModDatidemo.XP(i) = CSng(Val(dato))
				dato = LineInput(h)
				ModDatidemo.YP(i) = CSng(Val(dato))
				dato = LineInput(h)
				ModElem.LIBERTA(i, 1) = CInt(Val(dato))
				dato = LineInput(h)
				ModElem.LIBERTA(i, 2) = CInt(Val(dato))
			Next

			' The first read discards the dashed separator, and the second holds the element
			' count.
			dato = LineInput(h)
			dato = LineInput(h)

			ModElem.NrElem = Val(dato)

			ReDim ModElem.ELEM(ModElem.NrElem + 1, 9)
			ReDim ModElem.TipoEl(ModElem.NrElem + 1)
			ReDim ModDatidemo.MatElem(ModElem.NrElem + 1)
			If ModElem.NrElem = 0 Then
			Else
				For i = 1 To ModElem.NrElem
					For j = 1 To 8
						dato = LineInput(h)
						ModElem.ELEM(i, j) = CInt(Val(dato))
					Next
					dato = LineInput(h)
					ModElem.TipoEl(i) = CInt(Val(dato))
					dato = LineInput(h)
					ModDatidemo.MatElem(i) = CInt(Val(dato))
					dato = LineInput(h)
					' The Sovracc arrays are not resized here, so they must already hold NrElem
					' entries.
					ModElem.Sovracc1V(i) = CSng(Val(dato))
					dato = LineInput(h)
					ModElem.Sovracc2V(i) = CSng(Val(dato))
					dato = LineInput(h)
					ModElem.Sovracc1H(i) = CSng(Val(dato))
					dato = LineInput(h)
					ModElem.Sovracc2H(i) = CSng(Val(dato))
				Next
			End If
			FileClose(h)

		End If

		' This also runs when NumeroSalva is 0, clearing all marks and sizing them to the current
		' counts.
		ReDim ModVisual.PtoSegnato(ModElem.NrPunti + 1)
		ReDim ModVisual.ElSegnato(ModElem.NrElem + 1)

	End Sub
	Public Sub SalvataggioGrid(ByVal FileNr As Object)
		Dim stringa As String
		Dim i As Integer
		Dim j As Integer
		Dim h As Integer
		Dim dato As String

		' File di salvataggio per undo
		If NumeroSalva < 1 Then
		Else
			stringa = NomeSalva & Left(NumeroSalva, 1)

			h = FreeFile ' Salvataggio della griglia di calcolo
			FileOpen(h, stringa, OpenMode.Output, , OpenShare.Shared)
			' Str puts a leading space before non-negative values, and Val ignores it on reload.
			dato = Str(ModElem.NrPunti)
			PrintLine(h, dato)
			For i = 1 To ModElem.NrPunti
				dato = Str(ModDatidemo.XP(i))
				PrintLine(h, dato)
				dato = Str(ModDatidemo.YP(i))
				PrintLine(h, dato)
				dato = Str(ModElem.LIBERTA(i, 1))
				PrintLine(h, dato)
				dato = Str(ModElem.LIBERTA(i, 2))
				PrintLine(h, dato)
			Next
			dato = "-----------------------------------------------------------------"
			PrintLine(h, dato)
			dato = Str(ModElem.NrElem)
			PrintLine(h, dato)
			For i = 1 To ModElem.NrElem
				For j = 1 To 8
					dato = Str(ModElem.ELEM(i, j))
					PrintLine(h, dato)
				Next
				dato = Str(ModElem.TipoEl(i))
				PrintLine(h, dato)
				dato = Str(ModDatidemo.MatElem(i))
				PrintLine(h, dato)
				dato = Str(ModElem.Sovracc1V(i))
				PrintLine(h, dato)
				dato = Str(ModElem.Sovracc2V(i))
				PrintLine(h, dato)
				dato = Str(ModElem.Sovracc1H(i))
				PrintLine(h, dato)
				dato = Str(ModElem.Sovracc2H(i))
				PrintLine(h, dato)
			Next
			FileClose(h)
		End If

	End Sub
End Module
