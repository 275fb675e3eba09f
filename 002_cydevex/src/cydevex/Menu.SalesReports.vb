Imports System.Data.OleDb
Imports System.Drawing.Printing

Namespace CYDEVEX
Partial Public Class Menu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sum of the sales notes printed so far; vdBegin_Print resets it for every print pass.
    ''' </summary>
    Dim TotalVendas As Decimal

#Region "Relatório de Vendas"

    ''' <summary>
    ''' Both dates are asked for before either is checked. A cancelled InputBox returns an empty
    ''' string, so cancelling either prompt ends here with the message. The text is not checked as a
    ''' date; CDATE in vdBegin_Print's query is where it is converted.
    ''' </summary>
    Private Sub RelatórioDeVendasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelatórioDeVendasToolStripMenuItem.Click
        Rel_np_data1 = InputBox("Informe a data Inicial:" + vbLf + "DD/MM/AAAA", "Relatório de Vendas")
        Rel_np_data2 = InputBox("Informe a data Final:" + vbLf + "DD/MM/AAAA", "Relatório de Vendas")
        If Rel_np_data1 = "" Or Rel_np_data2 = "" Then
            MessageBox.Show("Data não Informada")
            Exit Sub
        End If

        ' A new connection object is made for each report. The report's handlers share this
        ' MyConnection and the Leitor they read through it.
        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + Application.StartupPath + "\bdccp.mdb")

        'carrega o relatório
        Dim objRel As New PrintDocument
        ' On every pass the PrintDocument raises BeginPrint once, then PrintPage until a page
        ' leaves HasMorePages False, then EndPrint. The preview makes one pass and printing from
        ' it makes another, so per-pass state is set in vdBegin_Print.
        AddHandler objRel.PrintPage, AddressOf vdRelatorios_PrintPage
        AddHandler objRel.BeginPrint, AddressOf vdBegin_Print
        AddHandler objRel.EndPrint, AddressOf End_Print
        Dim objCab As New System.Windows.Forms.PrintPreviewDialog
        TituloRel = "Relatório de Vendas de " & Rel_np_data1 & " a " & Rel_np_data2

        Try
            With objCab
                .Document = objRel
                .WindowState = FormWindowState.Maximized
                ' Zoom 1 shows the page at its actual size.
                .PrintPreviewControl.Zoom = 1
                .Text = TituloRel
                .ShowDialog()
            End With
        Catch er As Exception
            ' An exception that reaches ShowDialog is shown with its full text and stack trace
            ' instead of ending the program.
            MessageBox.Show(er.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the reader that the page handler consumes in order. It must be open before the first
    ''' PrintPage of the pass.
    ''' </summary>
    Private Sub vdBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Same inclusive period as Nascidos por Período, on the date of issue of each note.
        Dim MyCommand As New OleDb.OleDbCommand(("SELECT nf, format(dataemissao, 'DD/MM/YYYY'), nome, cpf_cnpj, valortotal from nf WHERE dataemissao >= CDATE(?) AND dataemissao <= CDATE(?) ORDER BY dataemissao"), MyConnection)
        ' OleDb binds the ? markers by position, not by name, so the start date must be added
        ' before the end date.
        MyCommand.Parameters.AddWithValue("@data1", CStr(Rel_np_data1))
        MyCommand.Parameters.AddWithValue("@data2", CStr(Rel_np_data2))
        MyConnection.Open()
        Leitor = MyCommand.ExecuteReader()
        paginaAtual = 1
        TotalVendas = 0
    End Sub

    ''' <summary>
    ''' Each page redraws the fixed header, then draws rows from Leitor until the page is full or
    ''' the reader runs out. The row count then decides whether another page follows.
    ''' </summary>
    Private Sub vdRelatorios_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim counter As Integer = 0
        Dim newNf, newData, newNome, newCpf As String
        Dim newValor As Decimal
        Dim leftMargin As Single = e.MarginBounds.Left
        ' Rows start 100 units below the top margin. With a 100-unit margin they begin at 200,
        ' under the column-heading line drawn at 190.
        Dim topMargin As Single = e.MarginBounds.Top + 100
        Dim yPos As Single = 0
        Dim rightMargin As Single = e.MarginBounds.Right
        Dim bottomMargin As Single = e.MarginBounds.Bottom
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 1)
        Dim myfont7 As New Font("Arial", 9, FontStyle.Bold)
        Dim myfont2 As New Font("Arial", 8)
        Dim myfont3 As New Font("Arial", 9)

        ' These lines and the headings below sit at fixed page heights, not relative to the
        ' margins; only their x offsets follow the left margin.
        e.Graphics.DrawLine(myPen, leftMargin, 60, rightMargin, 60)
        e.Graphics.DrawLine(myPen, leftMargin, 160, rightMargin, 160)
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
        End If

        e.Graphics.DrawString("Controle para Criação", myfont3, Brushes.Black, leftMargin + 465, 90, New StringFormat())
        e.Graphics.DrawString("de Passeriformes", myfont3, Brushes.Black, leftMargin + 478, 110, New StringFormat())
        e.Graphics.DrawString("NF", myfont7, Brushes.Black, leftMargin + 5, 170, New StringFormat())
        e.Graphics.DrawString("Emissão", myfont7, Brushes.Black, leftMargin + 70, 170, New StringFormat())
        e.Graphics.DrawString("Nome", myfont7, Brushes.Black, leftMargin + 150, 170, New StringFormat())
        e.Graphics.DrawString("CPF/CNPJ", myfont7, Brushes.Black, leftMargin + 380, 170, New StringFormat())
        e.Graphics.DrawString("Valor", myfont7, Brushes.Black, leftMargin + 540, 170, New StringFormat())
        e.Graphics.DrawLine(myPen, leftMargin, 190, rightMargin, 190)

        ' Two lines fewer than the other lists: the last page keeps room for the total.
        Dim linesPerPage As Single = CInt(e.MarginBounds.Height / myfont3.GetHeight(e.Graphics) - 11)
        ' counter is tested before Read, so a full page stops without consuming a row that would
        ' then be lost. For example, a 900-unit margin height and a 15-unit font line give 900 /
        ' 15 − 11 = 49 rows per page.
        While counter < linesPerPage AndAlso Leitor.Read
            newNf = Leitor.GetString(0)
            newData = If(Leitor.IsDBNull(1), " ", Leitor.GetString(1))
            newNome = If(Leitor.IsDBNull(2), " ", Leitor.GetString(2))
            newCpf = If(Leitor.IsDBNull(3), " ", Leitor.GetString(3))
            ' A note with no value counts as 0 in the total.
            newValor = If(Leitor.IsDBNull(4), 0, Leitor.GetDecimal(4))
            ' The value is added as each row is read, so the total drawn on the last page covers
            ' every note on every page.
            TotalVendas += newValor
            ' Rows are one font line apart: with topMargin 200 and a 15-unit line, the fourth row
            ' (counter 3) is at 245.
            yPos = topMargin + counter * myfont3.GetHeight(e.Graphics)
            e.Graphics.DrawString(newNf, myfont3, Brushes.Black, leftMargin + 5, yPos, New StringFormat())
            e.Graphics.DrawString(newData, myfont3, Brushes.Black, leftMargin + 70, yPos, New StringFormat())
            e.Graphics.DrawString(newNome, myfont3, Brushes.Black, leftMargin + 150, yPos, New StringFormat())
            e.Graphics.DrawString(newCpf, myfont3, Brushes.Black, leftMargin + 380, yPos, New StringFormat())
            e.Graphics.DrawString(FormatCurrency(newValor), myfont3, Brushes.Black, leftMargin + 540, yPos, New StringFormat())
            counter += 1
        End While

        ' A page that is not full is the last one and ends with the total; a full page is followed
        ' by another, which holds the rest of the notes or, when none is left, the total alone.
        If counter < linesPerPage Then
            ' counter + 1 leaves one empty line between the last note and the total. On a page
            ' with no notes, because the previous page was exactly full, counter is 0 and the
            ' total sits one line below topMargin.
            yPos = topMargin + (counter + 1) * myfont3.GetHeight(e.Graphics)
            e.Graphics.DrawLine(myPen, leftMargin + 380, yPos - 2, rightMargin, yPos - 2)
            e.Graphics.DrawString("Total", myfont7, Brushes.Black, leftMargin + 380, yPos, New StringFormat())
            e.Graphics.DrawString(FormatCurrency(TotalVendas), myfont7, Brushes.Black, leftMargin + 540, yPos, New StringFormat())
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

        e.Graphics.DrawLine(myPen, leftMargin, bottomMargin, rightMargin, bottomMargin)
        ' The footer is drawn on every page, just below the bottom margin line.
        e.Graphics.DrawString(System.DateTime.Now.ToString + " - " + TituloRel.ToString, myfont2, Brushes.Black, leftMargin, bottomMargin, New StringFormat())
        e.Graphics.DrawString("Página : " & paginaAtual, myfont2, Brushes.Black, rightMargin - 50, bottomMargin, New StringFormat())
        ' The page number is incremented after drawing, so vdBegin_Print's reset to 1 numbers each
        ' pass from page 1.
        paginaAtual += 1
    End Sub

#End Region

#Region "Relatório por Segmento"

    Private Sub RelatórioPorSegmentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RelatórioPorSegmentoToolStripMenuItem.Click
        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")

        varAnilhaPsq = InputBox("Informe o segmento:", "Pássaros por Segmento")
        ' The answer is normalised before the lookup: " ab 12 " becomes "AB12". An empty answer is
        ' looked up as it stands.
        varAnilhaPsq = varAnilhaPsq.Trim.Replace(" ", "").ToUpper

        ' This check has no cedido_nome or saida_motivo filter. A segment whose birds have all
        ' left passes it, although sgBegin_Print's query then selects no rows.
        Dim MyCommand As New OleDb.OleDbCommand(("SELECT seg FROM plantel WHERE seg = ?"), MyConnection)
        MyCommand.Parameters.AddWithValue("@seg", CStr(varAnilhaPsq))
        MyConnection.Open()
        Leitor = MyCommand.ExecuteReader()

        If Leitor.HasRows Then
            ' The reader and connection are closed before the preview because sgBegin_Print opens
            ' the same MyConnection again, and opening an OleDbConnection that is already open
            ' throws.
            Leitor.Close()
            MyConnection.Close()

            Dim p As New PrintDocument()
            Dim pd As New PrintPreviewDialog()
            AddHandler p.PrintPage, AddressOf Relatorios_PrintPage
            AddHandler p.BeginPrint, AddressOf sgBegin_Print
            AddHandler p.EndPrint, AddressOf End_Print
            TituloRel = "Pássaros do Segmento: " & varAnilhaPsq
            Try
                With pd
                    .Document = p
                    .WindowState = FormWindowState.Maximized
                    .PrintPreviewControl.Zoom = 1
                    .Text = TituloRel
                    .ShowDialog()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        Else
            Leitor.Close()
            MyConnection.Close()
            MessageBox.Show("Segmento não cadastrado")
        End If
    End Sub

    ''' <summary>
    ''' Runs once per pass: it opens the reader on the shared MyConnection for the page handler and
    ''' resets the page number.
    ''' </summary>
    Private Sub sgBegin_Print(ByVal sender As Object, ByVal e As PrintEventArgs)
        ' The birds of the segment still in the flock, like the Plantel report.
        Dim sSelect As String = "SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY') from plantel WHERE seg = ? AND cedido_nome ='' AND saida_motivo ='' ORDER BY dt_nascimento"
        Dim sqlCommand As New OleDbCommand(sSelect, MyConnection)
        sqlCommand.Parameters.AddWithValue("@seg", CStr(varAnilhaPsq))
        MyConnection.Open()
        Leitor = sqlCommand.ExecuteReader()
        paginaAtual = 1
    End Sub

#End Region

#Region "Paisagem"

    ''' <summary>
    ''' Mono's print preview draws every page on a sheet of the paper's portrait size, so a page set
    ''' to landscape is cut at the right. Each page of a landscape report is therefore described as
    ''' the same paper turned: width and height swapped, the same bounds and margins as landscape.
    ''' </summary>
    Private Sub Paisagem_QueryPageSettings(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs)
        If e.PageSettings.Landscape Then
            Dim papel As PaperSize = e.PageSettings.PaperSize
            ' PaperSize sizes are in hundredths of an inch, so A4 at 827 × 1169 becomes a 1169 ×
            ' 827 portrait sheet.
            e.PageSettings.PaperSize = New PaperSize(papel.PaperName, papel.Height, papel.Width)
            ' Landscape must be turned off here; otherwise the page would swap width and height
            ' again and be back to the narrow sheet.
            e.PageSettings.Landscape = False
        End If
    End Sub

#End Region

End Class
End Namespace
