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
        ''' The form's client area drawn as it shows now, fitted to the page, in a print preview from
        ''' which the user prints (to the installed printer or to a file). Mono's DrawToBitmap paints
        ''' only the form's own background, so the controls are drawn on it here: their boxes, texts
        ''' and values, each inside its container.
        ''' </summary>
        Public Sub Print()
            ' PrintAction and PrintFileName are never read: every call opens the preview, where
            ' the real component prints straight to the printer under the default PrintToPrinter
            ' and writes to PrintFileName under PrintToFile.
            Dim image As New Bitmap(Math.Max(1, Form.ClientSize.Width), Math.Max(1, Form.ClientSize.Height))
            Form.DrawToBitmap(image, New Rectangle(Point.Empty, Form.ClientSize))
            Using g As Graphics = Graphics.FromImage(image)
                DrawChildren(g, Form, Point.Empty)
            End Using
            Using document As New PrintDocument()
                document.DocumentName = DocumentName
                document.PrinterSettings = PrinterSettings
                document.DefaultPageSettings.Landscape = PrinterSettings.DefaultPageSettings.Landscape
                ' Mono's preview draws each page on a portrait sheet: a landscape page is given as the paper turned.
                AddHandler document.QueryPageSettings,
                    Sub(sender As Object, e As QueryPageSettingsEventArgs)
                        If e.PageSettings.Landscape Then
                            e.PageSettings.PaperSize = New PaperSize(e.PageSettings.PaperSize.PaperName, e.PageSettings.PaperSize.Height, e.PageSettings.PaperSize.Width)
                            e.PageSettings.Landscape = False
                        End If
                    End Sub
                AddHandler document.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim bounds As Rectangle = e.MarginBounds
                        Dim scale As Single = Math.Min(1.0F, Math.Min(CSng(bounds.Width / image.Width), CSng(bounds.Height / image.Height)))
                        e.Graphics.DrawImage(image, bounds.Left, bounds.Top, image.Width * scale, image.Height * scale)
                        e.HasMorePages = False
                    End Sub
                Try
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

        ''' <summary>The visible children of a control, back to front, at their places in its client area.</summary>
        Private Shared Sub DrawChildren(ByVal g As Graphics, ByVal parent As Control, ByVal origin As Point)
            For i As Integer = parent.Controls.Count - 1 To 0 Step -1
                Dim c As Control = parent.Controls(i)
                If Not c.Visible Then Continue For
                Dim r As New Rectangle(origin.X + c.Left, origin.Y + c.Top, c.Width, c.Height)
                DrawControl(g, c, r)
                If Not TypeOf c Is ToolStrip Then DrawChildren(g, c, r.Location)
            Next
        End Sub

        ''' <summary>One control as it shows: an input's box and value, a caption, a button, a tool strip's items.</summary>
        Private Shared Sub DrawControl(ByVal g As Graphics, ByVal c As Control, ByVal r As Rectangle)
            Dim text As New SolidBrush(If(c.Enabled, c.ForeColor, SystemColors.GrayText))
            Dim inside As New Rectangle(r.X + 3, r.Y + 2, Math.Max(1, r.Width - 6), Math.Max(1, r.Height - 4))
            Dim oneLine As New StringFormat(StringFormatFlags.NoWrap)
            oneLine.LineAlignment = StringAlignment.Center
            oneLine.Trimming = StringTrimming.EllipsisCharacter
            If TypeOf c Is TextBoxBase OrElse TypeOf c Is ComboBox Then
                g.FillRectangle(New SolidBrush(c.BackColor), r)
                g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                If TypeOf c Is ComboBox Then
                    inside.Width = Math.Max(1, inside.Width - 16)
                    g.DrawRectangle(SystemPens.ControlDark, r.Right - 17, r.Y, 16, r.Height - 1)
                    Dim middle As Integer = r.Y + r.Height \ 2
                    g.FillPolygon(SystemBrushes.ControlText, New Point() {New Point(r.Right - 13, middle - 2), New Point(r.Right - 5, middle - 2), New Point(r.Right - 9, middle + 2)})
                End If
                Dim box As TextBoxBase = TryCast(c, TextBoxBase)
                If box IsNot Nothing AndAlso box.Multiline Then
                    ' The text is drawn from its first line whatever the box's scroll position, so
                    ' a scrolled multiline box prints its top lines, not the ones on screen that
                    ' the real component's capture would show.
                    g.DrawString(c.Text, c.Font, text, inside)
                Else
                    g.DrawString(c.Text, c.Font, text, inside, oneLine)
                End If
            ElseIf TypeOf c Is GroupBox Then
                Dim caption As SizeF = g.MeasureString(c.Text, c.Font)
                Dim top As Integer = r.Y + CInt(caption.Height / 2)
                g.DrawRectangle(SystemPens.ControlDark, r.X, top, r.Width - 1, r.Bottom - top - 1)
                If c.Text <> "" Then
                    g.FillRectangle(New SolidBrush(c.BackColor), r.X + 6, r.Y, caption.Width, caption.Height)
                    g.DrawString(c.Text, c.Font, text, r.X + 6, r.Y)
                End If
            ElseIf TypeOf c Is CheckBox OrElse TypeOf c Is RadioButton Then
                Dim marked As Boolean = If(TypeOf c Is CheckBox, CType(c, CheckBox).Checked, CType(c, RadioButton).Checked)
                Dim mark As New Rectangle(r.X, r.Y + (r.Height - 12) \ 2, 12, 12)
                g.FillRectangle(Brushes.White, mark)
                g.DrawRectangle(SystemPens.ControlDarkDark, mark)
                ' A checked box or radio button prints as an X in a white square, not as the
                ' control's own glyph as it shows on screen.
                If marked Then g.DrawString("X", c.Font, text, mark.X, mark.Y - 1)
                g.DrawString(c.Text, c.Font, text, New Rectangle(r.X + 16, r.Y, Math.Max(1, r.Width - 16), r.Height), oneLine)
            ElseIf TypeOf c Is ButtonBase Then
                g.FillRectangle(New SolidBrush(c.BackColor), r)
                g.DrawRectangle(SystemPens.ControlDarkDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                Dim picture As Image = CType(c, ButtonBase).Image
                If picture IsNot Nothing Then g.DrawImage(picture, r.X + (r.Width - picture.Width) \ 2, r.Y + (r.Height - picture.Height) \ 2, picture.Width, picture.Height)
                Dim centred As New StringFormat(oneLine)
                centred.Alignment = StringAlignment.Center
                g.DrawString(c.Text, c.Font, text, inside, centred)
            ElseIf TypeOf c Is Label Then
                Dim label As Label = CType(c, Label)
                If label.BackColor <> Color.Transparent AndAlso label.BackColor <> c.Parent.BackColor Then g.FillRectangle(New SolidBrush(label.BackColor), r)
                Dim place As New StringFormat()
                place.Alignment = Align(label.TextAlign, ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter, ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight)
                place.LineAlignment = Align(label.TextAlign, ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight, ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight)
                g.DrawString(c.Text, c.Font, text, New RectangleF(r.X, r.Y, r.Width + 2, r.Height + 2), place)
            ElseIf TypeOf c Is PictureBox Then
                If CType(c, PictureBox).Image IsNot Nothing Then g.DrawImage(CType(c, PictureBox).Image, r)
            ElseIf TypeOf c Is ToolStrip Then
                g.FillRectangle(SystemBrushes.Control, r)
                For Each item As ToolStripItem In CType(c, ToolStrip).Items
                    If Not item.Visible Then Continue For
                    Dim b As New Rectangle(r.X + item.Bounds.X, r.Y + item.Bounds.Y, item.Bounds.Width, item.Bounds.Height)
                    If TypeOf item Is ToolStripSeparator Then
                        g.DrawLine(SystemPens.ControlDark, b.X + b.Width \ 2, b.Y + 3, b.X + b.Width \ 2, b.Bottom - 3)
                    ElseIf TypeOf item Is ToolStripControlHost Then
                        g.FillRectangle(Brushes.White, b)
                        g.DrawRectangle(SystemPens.ControlDark, b.X, b.Y, b.Width - 1, b.Height - 1)
                        g.DrawString(item.Text, item.Font, text, New Rectangle(b.X + 2, b.Y, Math.Max(1, b.Width - 4), b.Height), oneLine)
                    ElseIf item.Image IsNot Nothing AndAlso item.DisplayStyle <> ToolStripItemDisplayStyle.Text Then
                        g.DrawImage(item.Image, b.X + (b.Width - 16) \ 2, b.Y + (b.Height - 16) \ 2, 16, 16)
                    ElseIf item.Text <> "" Then
                        g.DrawString(item.Text.Replace("&", ""), item.Font, text, b, oneLine)
                    End If
                Next
            Else
                Using picture As New Bitmap(Math.Max(1, r.Width), Math.Max(1, r.Height))
                    c.DrawToBitmap(picture, New Rectangle(Point.Empty, picture.Size))
                    g.DrawImage(picture, r.Location)
                End Using
            End If
        End Sub

        ''' <summary>Centre when the content alignment is one of the middle ones, far for the far ones, else near.</summary>
        Private Shared Function Align(ByVal alignment As ContentAlignment, ByVal middle As ContentAlignment, ByVal far As ContentAlignment) As StringAlignment
            If (alignment And far) <> 0 Then Return StringAlignment.Far
            If (alignment And middle) <> 0 Then Return StringAlignment.Center
            Return StringAlignment.Near
        End Function

    End Class

End Namespace
