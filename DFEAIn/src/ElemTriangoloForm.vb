''' <summary>
''' Lets the user pick grid points on the FEAInput window and turns three of them into a triangle
''' element. Selecting shows the four labels, zeroes Nr4Pti and the four shared point globals,
''' clears PtoSegnato, and sets the mouse strings before handing focus to FEAInput. The change
''' button then passes Pto1Grid to Pto3Grid to Triangolo and zeroes them.
''' </summary>
Public Class ElemTriangoloForm

    Private Sub SelezionaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelezionaButton.Click

        Me.Label1.Visible = True
        Me.Label2.Visible = True
        Me.Label3.Visible = True
        Me.Label4.Visible = True

        Nr4Pti = 0
        Pto1Grid = 0
        Pto2Grid = 0
        Pto3Grid = 0
        Pto4Grid = 0


        ' A fresh zeroed array drops every earlier point mark, sized one beyond NrPunti.
        ReDim PtoSegnato(NrPunti + 1)

        ZOOMS = "Principale"
        LavoroMouse = "TRIANGOLO"

        ModoMouse = "SelPunto"

        FEAInput.Enabled = True
        FEAInput.Select()

    End Sub

    Private Sub ElemTriangoloForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        Pto1Grid = 0
        Pto2Grid = 0
        Pto3Grid = 0
        Pto4Grid = 0


    End Sub


    Private Sub ElemTriangoloForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label1.Visible = False
        Me.Label2.Visible = False
        Me.Label3.Visible = False
        Me.Label4.Visible = False
    End Sub

    Private Sub ButtonChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChange.Click
        ' Takes the three globals as they stand; any point not picked since the last reset is
        ' still 0.
        Call Triangolo(Pto1Grid, Pto2Grid, Pto3Grid)

        Pto1Grid = 0
        Pto2Grid = 0
        Pto3Grid = 0
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Pto1Grid = 0
        Pto2Grid = 0
        Pto3Grid = 0

        ' The form is hidden rather than disposed, so its Disposed handler does not run here.
        Me.Visible = False
        FEAInput.BringToFront()
        FEAInput.Select()

    End Sub

End Class
