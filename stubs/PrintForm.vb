' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (PowerPacks is not to be had):
' captures the window and prints that image through a PrintDocument.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        ''' <summary>
        ''' Lacks the Scrollable option of the public enum.
        ''' </summary>
        Public Enum PrintOption
            FullWindow = 1
            ClientAreaOnly = 2
        End Enum

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrinterSettings As PrinterSettings
        Public Property PrintFileName As String

        ''' <summary>
        ''' The only Print here; the public class also has a Print() without arguments that prints
        ''' the window set in the Form property.
        ''' </summary>
        Public Sub Print(ByVal printForm As Form, ByVal printFormOption As PrintOption)
            ' Mono's DrawToBitmap leaves out the child controls, so the window is taken from the screen;
            ' only the part that lies on the screen, the rest stays blank.
            Dim area As Rectangle = printForm.Bounds
            If printFormOption = PrintOption.ClientAreaOnly Then area = New Rectangle(printForm.PointToScreen(Point.Empty), printForm.ClientSize)
            Dim image As New Bitmap(area.Width, area.Height)
            Dim shown As Rectangle = Rectangle.Intersect(area, SystemInformation.VirtualScreen)
            Using g As Graphics = Graphics.FromImage(image)
                If Not shown.IsEmpty Then g.CopyFromScreen(shown.Location, New Point(shown.X - area.X, shown.Y - area.Y), shown.Size)
            End Using
            Using doc As New PrintDocument()
                doc.DocumentName = DocumentName
                If PrinterSettings IsNot Nothing Then doc.PrinterSettings = PrinterSettings
                AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                              Dim bounds As Rectangle = e.MarginBounds
                                              Dim scale As Double = Math.Min(bounds.Width / image.Width, bounds.Height / image.Height)
                                              e.Graphics.DrawImage(image, bounds.X, bounds.Y, CInt(image.Width * scale), CInt(image.Height * scale))
                                          End Sub
                Select Case PrintAction
                    Case PrintAction.PrintToPreview
                        Using preview As New PrintPreviewDialog()
                            preview.Document = doc
                            preview.ShowDialog(printForm)
                        End Using
                    Case PrintAction.PrintToFile
                        doc.PrinterSettings.PrintToFile = True
                        doc.PrinterSettings.PrintFileName = PrintFileName
                        doc.Print()
                    Case Else
                        doc.Print()
                End Select
            End Using
        End Sub
    End Class

End Namespace
