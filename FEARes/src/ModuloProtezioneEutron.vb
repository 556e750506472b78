''' <summary>
''' Sets Protezia to "SI" only when line N of Filechck reads ARCHPTRX, where N is today's day of the
''' month; any error jumps to FinePt and leaves "NO". ChiamaProtezione starts APE.EXE minimized with
''' focus.
''' </summary>
Module ModuloProtezioneEutron

   Public Protezia As String

   Sub ChiamaProtezione()
      Dim a As Integer
      a = Shell("APE.EXE", 2)
   End Sub

   Sub Proteggi()
      Dim GGmese As Integer
      Dim NumLinee As Integer
      Dim App_Lu As String
      Dim pippo As Integer

      GGmese = DateAndTime.Day(Today)

      Protezia = "NO"

      On Error GoTo FinePt

      pippo = FreeFile()

      FileOpen(pippo, "Filechck", OpenMode.Input, OpenAccess.Default)
      For NumLinee = 1 To 40
         App_Lu = LineInput(pippo)
         If NumLinee = GGmese Then If App_Lu = "ARCHPTRX" Then Protezia = "SI"
      Next
      FileClose()

FinePt:
   End Sub

End Module
