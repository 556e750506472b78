''' <summary>
''' Holds state shared across the program and handles the text-file exchange around the analysis.
''' The link file 1FEMBond supplies the data file's full path, its bare name and the output option.
''' A launch file Con01 is written for the analysis, and FEMRES phase results files are probed. The
''' phase flags FasiLavoro and current phase Fase0 are copied into the controls of FasiLavoro_Form,
''' and files are named relative to the current directory.
''' </summary>
Module Modulo_Servizio

   ' Variabili Condivise
   Public FileAperto As String
   Public FileSemplice As String
   Public OpzOut As String
   Public MatRilevato() As Integer
   Public SubmergedSoil() As String
   Public MostraSTR() As String
   Public TipoEl() As Integer
   Public Sovracc1V() As Single
   Public Sovracc1H() As Single
   Public Sovracc2V() As Single
   Public Sovracc2H() As Single
   Public MaxSovraccV As Single    ' Servers AsseX nella stampa solo dove sovraccarichi > 0
   Public MaxSovraccH As Single
   Public FALDA As String
   Public ITS As Integer

   Sub ApriFileLegame(ByRef fileaperto)
      Dim App_Lu As String, FileNr As Integer, Lu As String, i As Integer
      ' Apre file legame e ne estrae il nome file semplice
      FileNr = FreeFile()
      App_Lu = "1FEMBond"
      FileOpen(FileNr, App_Lu, OpenMode.Input, OpenAccess.Default)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      fileaperto = Lu
      ' Qualified because the parameter fileaperto hides the module field of the same name.
      Modulo_Servizio.FileAperto = Lu
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      OpzOut = Lu
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      Lu = LineInput(FileNr)
      ' Called without arguments, FileClose closes every file opened through FileOpen.
      FileClose()
      ' Grows a right-hand substring until it starts with a path separator, then keeps one
      ' character less. For "C:\dati\prova.fem", i=10 gives "\prova.fem", so "prova.fem" is kept.
      ' With no separator, the loop runs to the 1000000 cap and the name stays as read.
      Do
         i = i + 1
         If i > 1000000 Then GoTo Uscita
         Lu = Right(fileaperto, i)
      Loop While Not (Left(Lu, 1) = "/" Or Left(Lu, 1) = "\")
      fileaperto = Right(fileaperto, i - 1)
Uscita:
      FileSemplice = fileaperto
   End Sub

   ''' <summary>
   ''' Creates or overwrites Con01 with dividers between these groups: the labelled data file name,
   ''' the action INPUT, the numbers 1 to 10, and the same numbers as Italian words.
   ''' </summary>
   Sub ApriDatiLancioFEA(ByVal NomeFile)
      ' Dati di Lancio FEA
      Dim Uno As Integer = 1, Due As Integer = 2, Tre As Integer = 3, Quattro As Integer = 4, Cinque As Integer = 5, Sei As Integer = 6, Sette As Integer = 7, Otto As Integer = 8, Nove As Integer = 9, Dieci As Integer = 10
      Dim Uno_c As String = "Uno", Due_c As String = "Due", Tre_c As String = "Tre", Quattro_c As String = "Quattro", Cinque_c As String = "Cinque", Sei_c As String = "Sei", Sette_c As String = "Sette", Otto_c As String = "Otto", Nove_c As String = "Nove", Dieci_c As String = "Dieci", Diviso As String = "__________________________________________________________________________"
      Dim pippo As Integer
      Dim App_lu As String

      pippo = FreeFile()
      FileOpen(pippo, "Con01", OpenMode.Output, OpenAccess.Default, OpenShare.Shared)
      PrintLine(pippo, Diviso)
      App_lu = "Nome_File_Dati"
      PrintLine(pippo, App_lu)
      App_lu = NomeFile
      ' A missing name falls back to 0_FEM.FEM whether it is empty or Nothing, since Nothing
      ' compares equal to an empty string in Visual Basic.
      If App_lu = "" Then
         App_lu = "0_FEM.FEM"
      End If
      PrintLine(pippo, App_lu)
      PrintLine(pippo, Diviso)
      App_lu = "Azione"
      PrintLine(pippo, App_lu)
      App_lu = "INPUT"
      PrintLine(pippo, App_lu)
      PrintLine(pippo, Diviso)
      PrintLine(pippo, Uno)
      PrintLine(pippo, Due)
      PrintLine(pippo, Tre)
      PrintLine(pippo, Quattro)
      PrintLine(pippo, Cinque)
      PrintLine(pippo, Sei)
      PrintLine(pippo, Sette)
      PrintLine(pippo, Otto)
      PrintLine(pippo, Nove)
      PrintLine(pippo, Dieci)
      PrintLine(pippo, Diviso)
      PrintLine(pippo, Uno_c)
      PrintLine(pippo, Due_c)
      PrintLine(pippo, Tre_c)
      PrintLine(pippo, Quattro_c)
      PrintLine(pippo, Cinque_c)
      PrintLine(pippo, Sei_c)
      PrintLine(pippo, Sette_c)
      PrintLine(pippo, Otto_c)
      PrintLine(pippo, Nove_c)
      PrintLine(pippo, Dieci_c)
      PrintLine(pippo, Diviso)
      PrintLine(pippo, Diviso)
      FileClose(pippo)

   End Sub

   Sub ApriRisFase(ByVal FaseNr As Integer)
      Dim App_NomeFile As String
      Dim App_Lu As Integer
      If FaseNr < 1 Then
         FaseNr = 1
      End If

      ' Str puts a leading space before positive numbers, so phase 3 gives a name ending in
      ' "FEMRES 3".
      App_NomeFile = CurDir() & "\FEMRES" & Str(FaseNr)
      App_Lu = FreeFile()

      ' The file is opened and closed without reading, so the only effect is an exception when it
      ' cannot be opened.
      FileOpen(App_Lu, App_NomeFile, OpenMode.Input, OpenAccess.Default)
      FileClose()

   End Sub

   ''' <summary>
   ''' All eleven checkboxes are cleared first so that flags now False do not stay checked.
   ''' FasiLavoro is read at indices 1 to 11 through the form's default instance.
   ''' </summary>
   Sub SettaFasi()
      FasiLavoro_Form.CheckBox1.Checked = False
      FasiLavoro_Form.CheckBox2.Checked = False
      FasiLavoro_Form.CheckBox3.Checked = False
      FasiLavoro_Form.CheckBox4.Checked = False
      FasiLavoro_Form.CheckBox5.Checked = False
      FasiLavoro_Form.CheckBox6.Checked = False
      FasiLavoro_Form.CheckBox7.Checked = False
      FasiLavoro_Form.CheckBox8.Checked = False
      FasiLavoro_Form.CheckBox9.Checked = False
      FasiLavoro_Form.CheckBox10.Checked = False
      FasiLavoro_Form.CheckBox11.Checked = False

      If FasiLavoro(1) Then FasiLavoro_Form.CheckBox1.Checked = True
      If FasiLavoro(2) Then FasiLavoro_Form.CheckBox2.Checked = True
      If FasiLavoro(3) Then FasiLavoro_Form.CheckBox3.Checked = True
      If FasiLavoro(4) Then FasiLavoro_Form.CheckBox4.Checked = True
      If FasiLavoro(5) Then FasiLavoro_Form.CheckBox5.Checked = True
      If FasiLavoro(6) Then FasiLavoro_Form.CheckBox6.Checked = True
      If FasiLavoro(7) Then FasiLavoro_Form.CheckBox7.Checked = True
      If FasiLavoro(8) Then FasiLavoro_Form.CheckBox8.Checked = True
      If FasiLavoro(9) Then FasiLavoro_Form.CheckBox9.Checked = True
      If FasiLavoro(10) Then FasiLavoro_Form.CheckBox10.Checked = True
      If FasiLavoro(11) Then FasiLavoro_Form.CheckBox11.Checked = True
      ' A Fase0 outside 1 to 11 selects no radio button and leaves the current selection
      ' untouched.
      If Fase0 = 1 Then FasiLavoro_Form.RadioButton1.Checked = True
      If Fase0 = 2 Then FasiLavoro_Form.RadioButton2.Checked = True
      If Fase0 = 3 Then FasiLavoro_Form.RadioButton3.Checked = True
      If Fase0 = 4 Then FasiLavoro_Form.RadioButton4.Checked = True
      If Fase0 = 5 Then FasiLavoro_Form.RadioButton5.Checked = True
      If Fase0 = 6 Then FasiLavoro_Form.RadioButton6.Checked = True
      If Fase0 = 7 Then FasiLavoro_Form.RadioButton7.Checked = True
      If Fase0 = 8 Then FasiLavoro_Form.RadioButton8.Checked = True
      If Fase0 = 9 Then FasiLavoro_Form.RadioButton9.Checked = True
      If Fase0 = 10 Then FasiLavoro_Form.RadioButton10.Checked = True
      If Fase0 = 11 Then FasiLavoro_Form.RadioButton11.Checked = True


   End Sub

End Module
