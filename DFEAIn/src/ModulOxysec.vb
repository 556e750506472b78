' Accepts the loaded archive only if it matches one of two specific files by name ending, element,
' point and layer counts, and a product of first-layer properties. Any mismatch shows a message
' and ends the program.
Option Strict Off
Option Explicit On
Module ModulOxysec

	Public Sub AAAScriveFileProtect()
	End Sub

	Public Sub Get_info(ByVal Fileaperto As Object)
		Dim Appo As Single
		Dim Nome_Ridotto As String

		Dim ammesso As Boolean
		ammesso = False
		' Both accepted names are exactly 12 characters long, so only the path's last 12
		' characters are compared, ignoring case.
		Nome_Ridotto = Right(ModDatidemo.ArchivioQui, 12)
		If UCase(Nome_Ridotto) = "RY_SLOPE.FEM" Then
			If ModElem.NrElem = 350 Then
				If ModElem.NrPunti = 1141 Then
					If ModDatidemo.NrStrati = 1 Then
						' The product is computed in single precision and must equal the constant
						' exactly.
						Appo = CSng(ModDatidemo.Gamat(1)) * CSng(ModDatidemo.Phi(1)) * CSng(ModDatidemo.Coe(1)) * CSng(ModDatidemo.Mu(1)) * CSng(ModDatidemo.EY(1))
						If Appo = 1.8E+08F Then
							ammesso = True
						End If
					End If
				End If
			End If
		End If
		If UCase(Nome_Ridotto) = "GW_SLOPE.FEM" Then
			If ModElem.NrElem = 452 Then
				If ModElem.NrPunti = 1457 Then
					If ModDatidemo.NrStrati = 2 Then
						Appo = CSng(ModDatidemo.Gamat(1)) * CSng(ModDatidemo.Phi(1)) * CSng(ModDatidemo.Coe(1)) * CSng(ModDatidemo.Mu(1)) * CSng(ModDatidemo.EY(1))
						If Appo = 1.8E+08F Then
							ammesso = True
						End If
					End If
				End If
			End If
		End If

		If ammesso = False Then
			MsgBox("Data Corrupted - End of program")
			End
		End If

	End Sub
	Private Sub Read(ByVal sender As Object, ByVal e As System.EventArgs)
	End Sub

	Private Sub DisplayError(ByVal error_code As Integer)
	End Sub
End Module
