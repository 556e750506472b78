' Stands in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (Visual Basic Power Packs), which
' can't be had here: only the members the viewer's forms use. Print() renders the form to an image
' and prints it through a PrintDocument as PrintAction says.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class PrintForm
    Inherits Component

    Public Property DocumentName As String
    Public Property Form As Form
    Public Property PrintAction As PrintAction
    Public Property PrinterSettings As PrinterSettings
    Public Property PrintFileName As String

    Public Sub New(Contenitore As IContainer)
        Contenitore.Add(Me)
    End Sub

    Public Sub Print()
        Dim Immagine As New Bitmap(Form.ClientSize.Width, Form.ClientSize.Height)
        Form.DrawToBitmap(Immagine, New Rectangle(Point.Empty, Immagine.Size))
        Using Documento As New PrintDocument()
            Documento.DocumentName = DocumentName
            If PrinterSettings IsNot Nothing Then Documento.PrinterSettings = PrinterSettings
            ' One page: the image inside the margins, shrunk to fit if it is larger.
            AddHandler Documento.PrintPage,
                Sub(s, e)
                    Dim Scala = Math.Min(1, Math.Min(e.MarginBounds.Width / Immagine.Width, e.MarginBounds.Height / Immagine.Height))
                    e.Graphics.DrawImage(Immagine, e.MarginBounds.X, e.MarginBounds.Y, CSng(Immagine.Width * Scala), CSng(Immagine.Height * Scala))
                End Sub
            Select Case PrintAction
                Case PrintAction.PrintToPreview
                    Using Anteprima As New PrintPreviewDialog()
                        Anteprima.Document = Documento
                        Anteprima.ShowDialog()
                    End Using
                Case PrintAction.PrintToFile
                    Documento.PrinterSettings.PrintToFile = True
                    Documento.PrinterSettings.PrintFileName = PrintFileName
                    Documento.Print()
                Case Else
                    Documento.Print()
            End Select
        End Using
        Immagine.Dispose()
    End Sub

End Class
