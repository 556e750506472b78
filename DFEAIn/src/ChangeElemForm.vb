' Edits the soil number of elements. ElementoSegnato selects one element, and a value above NrElem
' selects a group whose caption count is ElementoSegnato minus NrElem. Elements flagged in
' ElSegnato are changed together with it. Load and Activated fill the caption and soil box. Change
' writes the soil number to the selected element and to every flagged one, then clears the flags.
' Close and Disposed reset the shared ModGrafica mode strings.
Option Strict Off

Public Class ChangeElemForm

    Private Sub ChangeElemForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim ContaEL As Integer
        Dim NumEle As Integer
        Dim ElementiSegArr As Integer

        TextSoil.Text = ""
        TextSurcharge.Text = ""

        ' Counts the elements flagged -1, and the caption shows that count when it is above one,
        ' else the flagged element, or with none flagged the double-clicked one.
        ElementiSegArr = ElementoSegnato
        For ContaEL = 1 To NrElem
            If ElSegnato(ContaEL) = -1 Then
                NumEle = NumEle + 1
                ElementiSegArr = ContaEL
            End If
        Next
        If NumEle = 0 Or NumEle = 1 Then
            Text = "Change element Nr. " & Str(ElementiSegArr)
        End If
        If NumEle > 1 Then
            Text = "Change Nr. " & Str(NumEle) & " Elements"
        End If

        ' An index above NrElem has no MatElem entry to show, so the soil box stays blank unless a
        ' common soil is set.
        If ElementoSegnato <= NrElem Then TextSoil.Text = Str(MatElem(ElementoSegnato))
        If ElementoSegnato > NrElem Then
            TextSoil.Text = ""
            ' A nonzero SuoloComune prefills the soil number, and Disposed resets it to 0.
            If SuoloComune <> 0 Then TextSoil.Text = Str(SuoloComune)
            TextSurcharge.Text = ""
        End If

        ModGrafica.Operazione = "Nulla"

        NumEle = 1

    End Sub

    Private Sub ChangeElemForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ModGrafica.Operazione = "Nulla"
        ModGrafica.ZOOMS = "Principale"
        ModGrafica.LavoroMouse = "Principale"
        SuoloComune = 0
    End Sub


    Private Sub ChangeElemForm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        TextSoil.Text = ""
        TextSurcharge.Text = ""
    End Sub

    Private Sub ChangeElemForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelElem1.Text = "Element Nr. " & Str(ElementoSegnato)
        ' With ElementoSegnato 15 and NrElem 12, the label reads "(Nr. 3 Elements)".
        If ElementoSegnato > NrElem Then LabelElem1.Text = "(Nr. " & Str(ElementoSegnato - NrElem) & " Elements)"
        If ElementoSegnato <= NrElem Then TextSoil.Text = Str(MatElem(ElementoSegnato))
        If ElementoSegnato > NrElem Then
            TextSoil.Text = ""
            If SuoloComune <> 0 Then TextSoil.Text = Str(SuoloComune)
            TextSurcharge.Text = ""
        End If
    End Sub

    Private Sub ButtonChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChange.Click
        Dim ContaEL As Integer
        Dim ValSoil As Integer
        ' Val returns 0 for text that does not start with a number, so an empty soil box writes
        ' soil 0.
        ValSoil = Val(TextSoil.Text)
        If ElementoSegnato <= NrElem Then
            MatElem(ElementoSegnato) = ValSoil
        End If
        For ContaEL = 1 To NrElem
            ' With Option Strict Off the integer flag is read as a Boolean, so any nonzero value
            ' is changed, not only -1.
            If ElSegnato(ContaEL) Then
                MatElem(ContaEL) = ValSoil
            End If
        Next
        ' Clearing the flags after the change means the next selection starts empty while the form
        ' stays open.
        ReDim ElSegnato(NrElem + 1)
        FEAInput.Refresh()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Flags are cleared here because the Disposed handler does not clear them.
        ReDim ElSegnato(NrElem + 1)
        ModGrafica.ModoMouse = ""
        ModGrafica.Operazione = "Nulla"
        ModGrafica.LavoroMouse = "Principale"
        ModGrafica.ZOOMS = "Principale"
        ' Dispose fires the Disposed handler, which repeats these resets and zeros SuoloComune.
        Me.Dispose()
        FEAInput.Select()
        FEAInput.Refresh()
    End Sub

End Class
