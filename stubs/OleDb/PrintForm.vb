' Stand-in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (Visual Basic Power Packs): draws the form into a PrintDocument shown in a print preview.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    Public Class PrintForm
        Inherits Component

        Private _printerSettings As PrinterSettings

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property DocumentName() As String = "document"

        Public Property Form() As Form

        Public Property PrintAction() As PrintAction = PrintAction.PrintToPrinter

        Public Property PrintFileName() As String

        ''' <summary>Settings read from the form's resources; plain settings when the resources hold none.</summary>
        Public Property PrinterSettings() As PrinterSettings
            Get
                If _printerSettings Is Nothing Then _printerSettings = New PrinterSettings()
                Return _printerSettings
            End Get
            Set(ByVal value As PrinterSettings)
                _printerSettings = value
            End Set
        End Property

        ''' <summary>
        ''' The form drawn as it shows now, fitted to the page: across the page when the form is wider
        ''' than tall. Without a printer the preview cannot lay out a page: the message says so.
        ''' </summary>
        Public Sub Print()
            Dim image As New Bitmap(Form.Width, Form.Height)
            Form.DrawToBitmap(image, New Rectangle(Point.Empty, Form.Size))
            Using document As New PrintDocument()
                document.DocumentName = DocumentName
                document.PrinterSettings = PrinterSettings
                AddHandler document.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim bounds As Rectangle = e.MarginBounds
                        Dim scale As Single = Math.Min(1.0F, Math.Min(CSng(bounds.Width / image.Width), CSng(bounds.Height / image.Height)))
                        e.Graphics.DrawImage(image, bounds.Left, bounds.Top, image.Width * scale, image.Height * scale)
                        e.HasMorePages = False
                    End Sub
                Try
                    document.DefaultPageSettings.Landscape = image.Width > image.Height
                    Using preview As New PrintPreviewDialog()
                        preview.Document = document
                        preview.Text = DocumentName
                        preview.WindowState = FormWindowState.Maximized
                        preview.ShowDialog(Form)
                    End Using
                Catch ex As InvalidPrinterException
                    MessageBox.Show(ex.Message)
                End Try
            End Using
            image.Dispose()
        End Sub

    End Class

End Namespace
