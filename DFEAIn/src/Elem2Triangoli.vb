''' <summary>
''' Drives a tool window that splits mesh elements into triangles in one of three modes kept in the
''' shared TipoTriangolo. A mode is chosen through a radio button or the panel around it, which sets
''' the shared LavoroMouse to "TRIANGOLO" and ModoMouse to "SelPunto" for mode 1 or "SelElem" for
''' modes 2 and 3. Button1 saves an undo state, then passes Pto1Tria to Pto3Tria to Triangolo in
''' mode 1, or ElSegnato to Triangoli2Tipo2 or Triangoli2Tipo3, and closes the window. Button2
''' closes without splitting. Both clear the point variables and the selection arrays PtoSegnato and
''' ElSegnato.
''' </summary>
Public Class Elem2Triangoli

  Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
    ' Cancel path: no split routine is called, so the mesh stays as it was; ReDim without Preserve
    ' also resets every entry of both arrays.
    Pto1Tria = 0
    Pto2Tria = 0
    Pto3Tria = 0
    Pto1Grid = 0
    Pto2Grid = 0
    Pto3Grid = 0
    Pto4Grid = 0

    ReDim ElSegnato(NrElem + 1)
    ReDim PtoSegnato(NrPunti + 1)

    ' Disposing raises Elem2Triangoli_Disposed, which clears the arrays again, disposes
    ' PianoVirtualeZoom and brings FEAInput back to the front.
    Me.Dispose()

  End Sub

  Private Sub RadioTriangolo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTriangolo1.CheckedChanged

    ' Only the label depends on Checked. The assignments below run on every change of the checked
    ' state, including when the button is cleared.
    If RadioTriangolo1.Checked Then LabelTriangolo1.Visible = True
    TipoTriangolo = 1
    Nr4Pti = 1
    Pto1Tria = 0
    Pto2Tria = 0
    Pto3Tria = 0

    ' Drops points marked before mode 1 was chosen. The new array spans indices 0 to NrPunti + 1.
    ReDim PtoSegnato(NrPunti + 1)

    ZOOMS = "Principale"
    LavoroMouse = "TRIANGOLO"
    ModoMouse = "SelPunto"


  End Sub

  Private Sub RadioTriangolo2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTriangolo2.CheckedChanged

    LabelTriangolo1.Visible = False
    LavoroMouse = "TRIANGOLO"
    ModoMouse = "SelPunto"
    ' The second assignment wins, so ModoMouse ends as "SelElem" here.
    ModoMouse = "SelElem"
    TipoTriangolo = 2

    ' Raises the main window and the zoom view above this form and gives the zoom view focus, so
    ' the next clicks reach it.
    FEAInput.BringToFront()
    PianoVirtualeZoom.BringToFront()
    PianoVirtualeZoom.Select()
    Me.SendToBack()

  End Sub

  Private Sub RadioTriangolo3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTriangolo3.CheckedChanged

      LabelTriangolo1.Visible = False
      LavoroMouse = "TRIANGOLO"
      ModoMouse = "SelPunto"
      ModoMouse = "SelElem"
      TipoTriangolo = 3

    FEAInput.BringToFront()
    PianoVirtualeZoom.BringToFront()
    PianoVirtualeZoom.Select()

    Me.SendToBack()

  End Sub

  Private Sub Elem2Triangoli_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    AddForm.SendToBack()

  End Sub

  Private Sub Elem2Triangoli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click

    ' A click on the form's background raises it only while LavoroMouse is "TRIANGOLO".
    If LavoroMouse = "TRIANGOLO" Then Me.BringToFront()

  End Sub

  Private Sub Elem2Triangoli_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
    ReDim PtoSegnato(NrPunti + 1)
    ReDim ElSegnato(NrElem + 1)
    PianoVirtualeZoom.Dispose()
    ReDim ElSegnato(NrElem + 1)

    FEAInput.BringToFront()

    ' Leaves no mode selected, the same state Load sets up.
    RadioTriangolo1.Checked = False
    RadioTriangolo2.Checked = False
    RadioTriangolo3.Checked = False

  End Sub

  Private Sub Elem2Triangoli_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    TipoTriangolo = 0
    RadioTriangolo1.Checked = False
    RadioTriangolo2.Checked = False
    RadioTriangolo3.Checked = False

    VisMesh = "SI"

    If VisNodi = "NO" Then VisNodi = "SI"

    ' Places the form at 65% of the main window's width. For example, Left 100 and Width 1000 give
    ' 100 + 650 = 750.
    Me.Left = CInt(FEAInput.Left + FEAInput.Width * 0.65)

  End Sub

  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    'SALVATAGGIO PER EVENTUALE UNDO
    NumeroSalva += 1
    ' NumeroSalva is advanced and the grid is saved before any split runs, so the saved state is
    ' the mesh as it was before this operation.
    Call SalvataggioGrid(1)


    ' At most one branch runs. With TipoTriangolo 0 nothing is split, but NumeroSalva and
    ' NrSpezzati still advance.
    If TipoTriangolo = 1 Then
      'CASO A
      'Rigenerazione Elementi
      Triangolo(Pto1Tria, Pto2Tria, Pto3Tria)
    End If

    'INVOCARE FUNZIONE CHE CREA LE ALTRE DUE CASE, COMPLETA
    If TipoTriangolo = 2 Then
      Triangoli2Tipo2(ElSegnato)
    End If

    'INVOCARE FUNZIONE CHE CREA LE ALTRE DUE CASE, COMPLETA
    If TipoTriangolo = 3 Then
      Triangoli2Tipo3(ElSegnato)
    End If

    Pto1Tria = 0
    Pto2Tria = 0
    Pto3Tria = 0
    Pto1Grid = 0
    Pto2Grid = 0
    Pto3Grid = 0
    Pto4Grid = 0

    ' These run after the split, so the arrays take the sizes of NrPunti and NrElem as the split
    ' left them.
    ReDim PtoSegnato(NrPunti + 1)
    ReDim ElSegnato(NrElem + 1)
    NrSpezzati += 1

    PianoVirtualeZoom.Dispose()

    FEAInput.Select()

    Me.Dispose()

  End Sub



  Private Sub Panel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.Click

      ' Setting Checked raises the matching CheckedChanged handler when the value changes. That
      ' handler may already set TipoTriangolo and the mouse mode before the test below.
      RadioTriangolo1.Checked = True
      RadioTriangolo2.Checked = False
      RadioTriangolo3.Checked = False

      RadioTriangolo1.BackColor = Color.Bisque
      RadioTriangolo2.BackColor = Color.White
      RadioTriangolo3.BackColor = Color.White

      ReDim ElSegnato(NrElem + 1)
      ReDim PtoSegnato(NrPunti + 1)

      ' If mode 1 is already active, only the window is raised. Otherwise mode 1 is set up here
      ' directly and FEAInput is enabled.
      If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 1 Then
          Me.BringToFront()
      Else

          LabelTriangolo1.Visible = True
          TipoTriangolo = 1
          Nr4Pti = 1
          Pto1Tria = 0
          Pto2Tria = 0
          Pto3Tria = 0

          ReDim PtoSegnato(NrPunti + 1)

          LavoroMouse = "TRIANGOLO"
          ModoMouse = "SelPunto"
          FEAInput.Enabled = True
      End If

  End Sub

  Private Sub PanelTriaB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelTriaB.Click

      RadioTriangolo1.Checked = False
      RadioTriangolo2.Checked = True
      RadioTriangolo3.Checked = False

      RadioTriangolo1.BackColor = Color.White
      RadioTriangolo2.BackColor = Color.Bisque
      RadioTriangolo3.BackColor = Color.White

      ReDim ElSegnato(NrElem + 1)
    ReDim PtoSegnato(NrPunti + 1)

    ' Unlike Panel1, the Else sets only TipoTriangolo. The mouse mode comes from
    ' RadioTriangolo2_CheckedChanged.
    If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 2 Then
      Me.BringToFront()
    Else
      TipoTriangolo = 2
    End If


  End Sub

  Private Sub PanelTriaC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelTriaC.Click
    RadioTriangolo1.Checked = False
    RadioTriangolo2.Checked = False
    RadioTriangolo3.Checked = True

    RadioTriangolo1.BackColor = Color.White
    RadioTriangolo2.BackColor = Color.White
    RadioTriangolo3.BackColor = Color.Bisque

    ReDim ElSegnato(NrElem + 1)
    ReDim PtoSegnato(NrPunti + 1)

    ' There is no Else here. TipoTriangolo becomes 3 only through RadioTriangolo3_CheckedChanged,
    ' raised when Checked changes above.
    If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 3 Then
      Me.BringToFront()
    End If
  End Sub

  Private Sub PanelTriaB_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTriaB.Paint

  End Sub

  Private Sub PanelTriaC_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTriaC.Paint

  End Sub

  Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

  End Sub

  Private Sub RadioTriangolo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioTriangolo1.Click
    ' Re-asserts the checked state and marks the chosen option in Bisque, with the other two
    ' white.
    RadioTriangolo1.Checked = True
    RadioTriangolo2.Checked = False
      RadioTriangolo3.Checked = False

      RadioTriangolo1.BackColor = Color.Bisque
      RadioTriangolo2.BackColor = Color.White
      RadioTriangolo3.BackColor = Color.White

      If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 1 Then
          Me.BringToFront()
      End If
  End Sub

  Private Sub RadioTriangolo2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioTriangolo2.Click
    RadioTriangolo1.Checked = False
    RadioTriangolo2.Checked = True
    RadioTriangolo3.Checked = False

    RadioTriangolo1.BackColor = Color.White
    RadioTriangolo2.BackColor = Color.Bisque
    RadioTriangolo3.BackColor = Color.White

    If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 2 Then
      Me.BringToFront()
    End If

  End Sub

  Private Sub RadioTriangolo3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioTriangolo3.Click
    RadioTriangolo1.Checked = False
    RadioTriangolo2.Checked = False
    RadioTriangolo3.Checked = True


    RadioTriangolo1.BackColor = Color.White
    RadioTriangolo2.BackColor = Color.White
    RadioTriangolo3.BackColor = Color.Bisque

    If LavoroMouse = "TRIANGOLO" And TipoTriangolo = 3 Then
      ' Checked is already True from above. Only the raise of the window depends on the test.
      RadioTriangolo3.Checked = True
      Me.BringToFront()
    End If


  End Sub

  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    ' Hides constraints and nodes, showing nodes again only for mode 1. It then hands focus to the
    ' zoom view over the main window so selection can be made there.
    VisVincoli = "NO"
    VisNodi = "NO"
    If TipoTriangolo = 1 Then VisNodi = "SI"

    Me.SendToBack()
    FEAInput.Select()
    FEAInput.BringToFront()
    FEAInput.Refresh()

    PianoVirtualeZoom.Visible = True
    PianoVirtualeZoom.BringToFront()
    PianoVirtualeZoom.Select()

  End Sub

  Private Sub LabelTriangolo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelTriangolo1.Click

  End Sub

  Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub


End Class
