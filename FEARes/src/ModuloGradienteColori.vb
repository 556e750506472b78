''' <summary>
''' Turns finite-element results into pictures. SCEGLICOLORE interpolates nodal values inside an
''' eight-node element and maps the result onto a blue-green-red scale. The other routines draw
''' points, lines, ellipses and gray element outlines through GDI+. FuMax and FuMin must be set
''' before coloring, and each call overwrites the shared Fun array.
''' </summary>
Module ModuloGradienteColori

   Public FuMax As Single
   Public Fun((8)) As Single
   Public Valore((8)) As Single
   Public GP1, GP2, GP3, GP4, GP5, GP6, GP7, GP8 As Point
   Public Punto0((8), (2)) As Single
   Public FuMin As Single
   Public FattoreRisoluzione As Single
   Public Risoluzione As Integer
   Public Effettivo As String


   ''' <summary>
   ''' Fills the eight points in the order given, and only the last brush assignment, gray, takes
   ''' effect.
   ''' </summary>
   Sub ColoraElNeutro(ByVal gr, ByVal Elemento, ByVal P100, ByVal P200, ByVal P300, ByVal P400, ByVal P500, ByVal P600, ByVal P700, ByVal P800)
      Dim Apennelloper As Brush = Brushes.CadetBlue
      Apennelloper = Brushes.DarkSlateGray
      Apennelloper = Brushes.Black
      Apennelloper = Brushes.Gray
      gr.FillPolygon(Apennelloper, New Point() {P100, P200, P300, P400, P500, P600, P700, P800}, System.Drawing.Drawing2D.FillMode.Winding)
   End Sub

   Sub DisegnaPtoGrosso(ByVal gr As Graphics, ByVal XPuntoDis As Single, ByVal YPuntoDis As Single, ByVal Dimensione As Single, ByVal Colore As Color)
      Dim pt As Point
      Dim apennellodis As Brush
      Dim Xdis, Ydis As Single


      ' The square is centred on the converted point by offsetting it half of Dimensione each way.
      CoordDaSlopeADis(XPuntoDis, YPuntoDis, Xdis, Ydis)
      pt.X = CInt(Xdis - Dimensione / 2)
      pt.Y = CInt(Ydis - Dimensione / 2)

      apennellodis = Brushes.LightYellow
      gr.FillRectangle(apennellodis, pt.X, pt.Y, Dimensione, Dimensione)

      Using apennelloPen = New Pen(Color.Blue, 2)
         gr.DrawRectangle(apennelloPen, pt.X, pt.Y, Dimensione, Dimensione)
      End Using


   End Sub

   ''' <summary>
   ''' P1 is the top-left corner of the bounding box, and the brush is made per call, so it is
   ''' disposed here.
   ''' </summary>
   Sub DisegnaPtoEllisse(ByVal gr As Graphics, ByVal P1 As Point, ByVal Lel As Integer, ByVal HEl As Integer, ByVal Colore As Color)
      Dim apennellop As Brush
      apennellop = New SolidBrush(Colore)
      gr.FillEllipse(apennellop, P1.X, P1.Y, Lel, HEl)
      apennellop.Dispose()


      Using apennello = New Pen(Color.Black, 1)
         gr.DrawEllipse(apennello, P1.X, P1.Y, Lel, HEl)
      End Using
   End Sub

   Sub DisegnaLinea(ByVal gr As Graphics, ByVal P1 As Point, ByVal P2 As Point, ByVal Colore As Color, ByVal Spess As Integer)
      Using apennello = New Pen(Colore, Spess)
         gr.DrawLine(apennello, P1, P2)
      End Using
   End Sub

   Sub DisegnaPuntoEl(ByVal gr As Graphics, ByVal P1 As Point, ByVal Colore As Color, ByVal fattore As Single)
      Using apennello = New Pen(Colore, 2 * fattore)
         gr.DrawEllipse(apennello, P1.X, P1.Y, fattore, fattore)
      End Using

   End Sub

   Public Function FromArgb(ByVal a As Byte, ByVal r As Byte, ByVal g As Byte, _
ByVal b As Byte) As Color

   End Function

   Sub MainColore(ByVal Csi, ByVal Eta)
   End Sub
   ''' <summary>
   ''' ValFLocale is read at indices 1 to 8, and CSI0 and ETA0 are natural coordinates in -1..1.
   ''' </summary>
   Sub SCEGLICOLORE(ByVal CSI0 As Single, ByVal ETA0 As Single, ByVal ValFLocale() As Single, ByRef ColCalcolato As Color)
      Dim FattN, B, A, fungen, Fdis, APiu, AMeno, AppFun, FattP As Single
      Dim i As Integer
      Dim GVERDE, GROSSO, GBLU As Integer
      A = CSI0
      B = ETA0
      AppFun = Math.Abs(FuMax - FuMin)
      AMeno = 0.25 * (1 - B)
      APiu = 0.25 * (1 + B)

      FattN = 0.25 * (1 - A)
      FattP = 0.25 * (1 + A)

      ' These are serendipity shape functions: at A=-1, B=-1, Fun(1)=4*0.5*0.5*1=1 while the other
      ' seven vanish. Nodes alternate corner and midside, from (-1,-1) through (-1,1), (1,1) and
      ' (1,-1).
      Fun(1) = 4 * AMeno * FattN * (-A - B - 1)
      Fun(2) = 32 * AMeno * FattN * APiu
      Fun(3) = 4 * APiu * FattN * (-A + B - 1)
      Fun(4) = 32 * FattN * FattP * APiu
      Fun(5) = 4 * APiu * FattP * (A + B - 1)
      Fun(6) = 32 * APiu * FattP * AMeno
      Fun(7) = 4 * FattP * AMeno * (A - B - 1)
      Fun(8) = 32 * FattN * FattP * AMeno

      fungen = 0

      For i = 1 To 8
         fungen = fungen + Fun(i) * ValFLocale(i)
      Next
      Fdis = Math.Abs(fungen - FuMin)
      ' Positive values are black; otherwise r=|value-FuMin|/|FuMax-FuMin| gives blue up to 0.2,
      ' red from 0.995, and a ramp between.
      If fungen > 0 Then
         GVERDE = 0
         GBLU = 0
         GROSSO = 0
      ElseIf Fdis / AppFun <= 0.2 Then
         GVERDE = 0
         GROSSO = 0
         GBLU = 255

      ElseIf Fdis / AppFun >= 0.995 Then
         GROSSO = 255
         GVERDE = 0
         GBLU = 0

      ElseIf Fdis / AppFun <= 0.5 Then
         ' For example, r=0.3 gives green=153 and blue=102, while r=0.75 gives CInt(191.25)=191,
         ' so red=128 and green=127.
         GVERDE = CInt((Fdis / AppFun) * 255 * 2)
         GBLU = 255 - GVERDE
         GROSSO = 0
      ElseIf Fdis / AppFun > 0.5 Then
         GROSSO = (CInt((Fdis / AppFun) * 255) - 127) * 2
         GVERDE = 509 - 2 * CInt((Fdis / AppFun) * 255)
         GBLU = 0

      End If

      ColCalcolato = Color.FromArgb(255, GROSSO, GVERDE, GBLU)

   End Sub

End Module
