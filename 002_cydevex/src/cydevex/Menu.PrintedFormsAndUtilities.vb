' Prints the main menu's reports and blank forms, backs up and restores the Access file bdccp.mdb,
' lists nest forecasts, shows counts from the plantel table and installs a custom header logo. The
' report page handler reads rows from the class reader Leitor a page at a time, so each PrintPage
' call continues from the record where the previous one stopped. The class fields paginaAtual,
' TituloRel and destRect carry the page number, title and logo rectangle between calls. Database
' work either opens a new Jet OLE DB connection in MyConnection or copies or compacts the file
' directly. Both report headers use criatorio.jpg, written by the logo handler, in place of the
' default header image when it exists.
Imports System.Data.OleDb
Imports System.IO
Imports DAO

Namespace CYDEVEX
Partial Public Class Menu
    Inherits System.Windows.Forms.Form

#Region "Impressão"

    ''' <summary>
    ''' Prints one page of the brood report. Each call prints at most linhasPorPagina rows from
    ''' Leitor and works out hatch, mortality and birth rates for each row. It then prints totals
    ''' and averages for the rows on this page, adds the footer, advances paginaAtual, and asks for
    ''' another page only when this one was filled.
    ''' </summary>
    Private Sub erRelatorios_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim DefinirPen As Pen   'Declara o objeto pen que será utilizado para determinados riscavéis 
        Dim Filhote1, Filhote2, Filhote3, Filhote4, Filhote5, Filhote6 As Integer
        Dim FonteTítulo As Font
        Dim FonteTítulo2 As Font
        Dim FonteCabeçalho As Font
        Dim FonteCabeçalho2 As Font
        Dim FonteConteúdo As Font
        Dim Acumulador_Ninho As Integer
        Dim totLinhasImpressas As Integer 'totLinhasImpressas : Declara que a variável controla o total de linhas impressas
        Dim linhasPorPagina As Single = 0
        Dim MargemEsquerda As Single
        Dim MargemSuperior As Single
        Dim MargemDireita As Single
        Dim MargemInferior As Single
        Dim PosicaoAtual As Single = 0
        Dim Ovos, Ovos_casca_mole, Ovos_queb, Ovos_infer As Integer
        Dim Eclosao, Mortalidade, Natalidade As Double
        Dim Filhotes As Double = 0
        Dim Total_Eclosao As Double
        Dim Total_Mortalidade As Double
        Dim Total_Natalidade As Double
        Dim ninhadasNaPagina As Double = 0
        Dim Media_Total_Eclosao As Double
        Dim Media_Total_Mortalidade As Double
        Dim Media_Total_Natalidade As Double
        Dim Tot_Geral_Filhote As Double = 0
        Dim Tot_Geral_Ovos, Tot_Geral_OvosMole, Tot_Geral_OvosQueb, Tot_Geral_OvosInfer As Double
        totLinhasImpressas = 0
        MargemEsquerda = e.MarginBounds.Left  'Rectangle área de impressão : x
        ' Rows start 100 below the top margin. With a top margin of 100 the first row is at y 200,
        ' just under the column-heading rule drawn at 190.
        MargemSuperior = e.MarginBounds.Top + 100  'Rectangle área de impressão : y
        MargemDireita = e.MarginBounds.Right  'Rectangle área de impressão : Right
        MargemInferior = e.MarginBounds.Bottom  'Rectangle área de impressão : Bottom
        DefinirPen = New Pen(Color.Black, 1)   'Trabalha sobre a instância do objeto pen
        Eclosao = 0
        Total_Eclosao = 0
        Media_Total_Eclosao = 0
        Mortalidade = 0
        Total_Mortalidade = 0
        Media_Total_Mortalidade = 0
        Natalidade = 0
        Total_Natalidade = 0
        Media_Total_Natalidade = 0
        Tot_Geral_OvosMole = 0
        Tot_Geral_OvosQueb = 0
        Tot_Geral_OvosInfer = 0
        Tot_Geral_Ovos = 0
        FonteTítulo = New Font("Arial", 9, FontStyle.Bold)        ' Declara o tipo da fonte associada ao objeto FonteTítulo,"Arial",9,Bold
        FonteTítulo2 = New Font("Arial", 14, FontStyle.Bold)
        FonteCabeçalho = New Font("Arial", 12, FontStyle.Bold)
        FonteCabeçalho2 = New Font("Arial", 8)   'Declara o tipo da fonte associada ao objeto FonteCabeçalho2,"Arial",8
        FonteConteúdo = New Font("Arial", 9)    'Declara o tipo da fonte associada ao objeto FonteConteúdo,"Arial",9
        totLinhasImpressas = 0
        Acumulador_Ninho = 0
        ' The header rules at 60 and 160 and the headings below use fixed y positions, not
        ' margin-relative ones, so changing the page margins does not move them.
        e.Graphics.DrawLine(DefinirPen, MargemEsquerda, 60, MargemDireita, 60)
        e.Graphics.DrawLine(DefinirPen, MargemEsquerda, 160, MargemDireita, 160)   'Desenha uma linha na parte de baixo do cabeçalho
        ' A logo saved by InserirLogomarcaDoCriatório takes the place of the default header image.
        ' Its position and size come from the class field destRect.
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") = True Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect) ' Desenha Logo marca na parte de cima do relatório
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect) 'Desenha Logo MeldeBex na parte de cima do relatório
        End If
        ' Imprime cabeçalho do relatório
        e.Graphics.DrawString("Controle para Criação de Passeriformes", FonteConteúdo, Brushes.Black, MargemEsquerda + 465, 90, New StringFormat())
        ' TituloRel is printed here and again in the footer, so both show the same title.
        e.Graphics.DrawString(TituloRel.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 465, 110, New StringFormat())
        ' Heading x offsets pair with the data offsets used in the row loop, which are slightly
        ' larger so each value sits under its heading. Move both when changing a column.
        e.Graphics.DrawString("Nº Registro", FonteTítulo, Brushes.Black, MargemEsquerda + 12, 170, New StringFormat()) 'Desenha a string nesta linha e posição
        e.Graphics.DrawString("Total de ovos", FonteTítulo, Brushes.Black, MargemEsquerda + 100, 170, New StringFormat())
        e.Graphics.DrawString("Com casca mole", FonteTítulo, Brushes.Black, MargemEsquerda + 200, 170, New StringFormat())
        e.Graphics.DrawString("Quebrados", FonteTítulo, Brushes.Black, MargemEsquerda + 320, 170, New StringFormat())
        e.Graphics.DrawString("Inférteis", FonteTítulo, Brushes.Black, MargemEsquerda + 410, 170, New StringFormat())
        e.Graphics.DrawString("Nº Filhotes", FonteTítulo, Brushes.Black, MargemEsquerda + 485, 170, New StringFormat())
        e.Graphics.DrawString("Taxa de Eclosão", FonteTítulo, Brushes.Black, MargemEsquerda + 572, 170, New StringFormat())
        e.Graphics.DrawString("Mortalidade", FonteTítulo, Brushes.Black, MargemEsquerda + 695, 170, New StringFormat())
        e.Graphics.DrawString("Natalidade", FonteTítulo, Brushes.Black, MargemEsquerda + 790, 170, New StringFormat())
        e.Graphics.DrawLine(DefinirPen, MargemEsquerda, 190, MargemDireita, 190)  'Desenha a linha abaixo do cabeçalho do relatório
        ' Division binds before the subtraction, so this is rows that fit in the margin height
        ' minus 15. With a height of 900 and a line height of 15 that gives 60 - 15 = 45 rows.
        linhasPorPagina = CInt(e.MarginBounds.Height / FonteConteúdo.GetHeight(e.Graphics) - 15) 'retorna a altura da fonte contido no objeto. A altura é medida em pixels
        ' The row count is tested before Read. On a full page the loop stops without taking a
        ' record, so the next page starts on a record that was never printed.
        While (totLinhasImpressas < linhasPorPagina AndAlso Leitor.Read())    'Verifica se o número de linhas impressas é menor que o número de linhas por página e se o método Read do objeto OleDbDataReader avançar para o próximo registro
            ' The query feeding Leitor must supply columns in this order: 0 registration number, 1
            ' to 4 the egg counts, 5 to 10 one column per chick, and 11 the column that gates the
            ' rates. Column 0 is read without a null check.
            Dim nRegistro As Integer = Leitor.GetInt32(0)
            ' Null egg counts become 0, so the sums and rates below treat a missing count as none.
            If Leitor.IsDBNull(1) = True Then
                Ovos = 0
            Else
                Ovos = Leitor.GetInt32(1)
            End If
            If Leitor.IsDBNull(2) = True Then
                Ovos_casca_mole = 0
            Else
                Ovos_casca_mole = Leitor.GetInt32(2)
            End If
            If Leitor.IsDBNull(3) = True Then
                Ovos_queb = 0
            Else
                Ovos_queb = Leitor.GetInt32(3)
            End If
            If Leitor.IsDBNull(4) = True Then
                Ovos_infer = 0
            Else
                Ovos_infer = Leitor.GetInt32(4)
            End If
            ' Only whether columns 5 to 10 are null matters. Any non-null value counts as one
            ' chick, so Filhotes runs from 0 to 6.
            If Leitor.IsDBNull(5) = True Then
                Filhote1 = 0
            Else
                Filhote1 = 1
            End If
            If Leitor.IsDBNull(6) = True Then
                Filhote2 = 0
            Else
                Filhote2 = 1
            End If
            If Leitor.IsDBNull(7) = True Then
                Filhote3 = 0
            Else
                Filhote3 = 1
            End If
            If Leitor.IsDBNull(8) = True Then
                Filhote4 = 0
            Else
                Filhote4 = 1
            End If
            If Leitor.IsDBNull(9) = True Then
                Filhote5 = 0
            Else
                Filhote5 = 1
            End If
            If Leitor.IsDBNull(10) = True Then
                Filhote6 = 0
            Else
                Filhote6 = 1
            End If
            Filhotes = Filhote1 + Filhote2 + Filhote3 + Filhote4 + Filhote5 + Filhote6
            ' All three rates are 0 when column 11 is null or there are no eggs, which also keeps
            ' Ovos out of the divisor below.
            If Leitor.IsDBNull(11) = True Or Ovos = 0 Then
                Eclosao = 0
                Mortalidade = 0
                Natalidade = 0
            Else
                ' Viable eggs are total eggs minus soft-shelled, broken and infertile ones. With
                ' no chicks and no viable eggs, the division by viable eggs below would give 0/0
                ' (NaN), so the rates are set to 0 instead.
                If Filhotes = 0 And Ovos - (Ovos_casca_mole + Ovos_queb + Ovos_infer) = 0 Then
                    Eclosao = 0
                    Mortalidade = 0
                    Natalidade = 0
                Else
                    ' The hatch rate is the share of eggs that were not lost. For 10 eggs with 1
                    ' soft, 1 broken and 2 infertile: 4/10*100 - 100 = -60, and Abs gives 60%.
                    ' Math.Round to two places rounds midpoints to even.
                    Eclosao = Math.Round(Math.Abs(((Ovos_casca_mole + Ovos_queb + Ovos_infer) / Ovos) * 100 - 100), 2)
                    ' Mortality and birth rate both divide chicks by viable eggs and add up to 100
                    ' when chicks do not exceed viable eggs. With 5 chicks from 6 viable eggs:
                    ' natalidade 83.33% and mortalidade 16.67%. With 0 chicks they are 0% and
                    ' 100%.
                    Mortalidade = Math.Round(Math.Abs(Filhotes / (Ovos - (Ovos_casca_mole + Ovos_queb + Ovos_infer)) * 100 - 100), 2)
                    Natalidade = Math.Round(Math.Abs(Filhotes / (Ovos - (Ovos_casca_mole + Ovos_queb + Ovos_infer)) * 100), 2)
                End If
            End If
            ' The sums start at zero on every call, so they only cover rows printed on this page.
            Total_Eclosao = Total_Eclosao + Eclosao
            Total_Mortalidade = Total_Mortalidade + Mortalidade
            Total_Natalidade = Total_Natalidade + Natalidade
            ninhadasNaPagina = ninhadasNaPagina + 1
            Tot_Geral_Filhote = Tot_Geral_Filhote + Filhotes
            Tot_Geral_Ovos = Tot_Geral_Ovos + Ovos
            Tot_Geral_OvosMole = Tot_Geral_OvosMole + Ovos_casca_mole
            Tot_Geral_OvosQueb = Tot_Geral_OvosQueb + Ovos_queb
            Tot_Geral_OvosInfer = Tot_Geral_OvosInfer + Ovos_infer
            ' Row y is the top offset plus row index times line height. With MargemSuperior 200
            ' and a height of 15, row 0 is at 200 and row 2 at 230.
            PosicaoAtual = MargemSuperior + (totLinhasImpressas * FonteConteúdo.GetHeight(e.Graphics))
            e.Graphics.DrawString(nRegistro.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 15, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Ovos.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 133, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Ovos_casca_mole.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 240, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Ovos_queb.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 347, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Ovos_infer.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 429, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Filhotes.ToString, FonteConteúdo, Brushes.Black, MargemEsquerda + 510, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Eclosao.ToString & "%", FonteConteúdo, Brushes.Black, MargemEsquerda + 607, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Mortalidade.ToString & "%", FonteConteúdo, Brushes.Black, MargemEsquerda + 715, PosicaoAtual, New StringFormat())
            e.Graphics.DrawString(Natalidade.ToString & "%", FonteConteúdo, Brushes.Black, MargemEsquerda + 810, PosicaoAtual, New StringFormat())
            ' A fixed run of underscores is drawn after every row's data at x +860. It is not
            ' taken from the record.
            e.Graphics.DrawString("_______________", FonteConteúdo, Brushes.Black, MargemEsquerda + 860, PosicaoAtual, New StringFormat())
            totLinhasImpressas += 1
        End While
        ' ninhadasNaPagina counts only the rows printed on this page. The averages and the totals below
        ' therefore cover this page alone, not the whole report.
        Media_Total_Eclosao = Math.Round(Total_Eclosao / ninhadasNaPagina, 2)
        Media_Total_Mortalidade = Math.Round(Total_Mortalidade / ninhadasNaPagina, 2)
        Media_Total_Natalidade = Math.Round(Total_Natalidade / ninhadasNaPagina, 2)
        ' The totals block starts at 640, or just below the last printed row when the rows reach
        ' further down (a smaller line height fits more rows on the page).
        Dim TopoTotais As Single = Math.Max(640, MargemSuperior + totLinhasImpressas * FonteConteúdo.GetHeight(e.Graphics))
        ' Totals sit in two columns, one at the left margin and one 350 to its right. Each column
        ' steps down 15 per line from TopoTotais.
        e.Graphics.DrawString("Total de ovos: " & Tot_Geral_Ovos.ToString, FonteTítulo, Brushes.Black, MargemEsquerda, TopoTotais, New StringFormat())
        e.Graphics.DrawString("Total de ovos casca mole: " & Tot_Geral_OvosMole.ToString, FonteTítulo, Brushes.Black, MargemEsquerda, TopoTotais + 15, New StringFormat())
        e.Graphics.DrawString("Total de ovos quebrados: " & Tot_Geral_OvosQueb.ToString, FonteTítulo, Brushes.Black, MargemEsquerda, TopoTotais + 30, New StringFormat())
        e.Graphics.DrawString("Total de ovos inférteis: " & Tot_Geral_OvosInfer.ToString, FonteTítulo, Brushes.Black, MargemEsquerda, TopoTotais + 45, New StringFormat())
        e.Graphics.DrawString("Total Geral de Filhotes: " & Tot_Geral_Filhote.ToString, FonteTítulo, Brushes.Black, MargemEsquerda + 350, TopoTotais, New StringFormat())
        e.Graphics.DrawString("Média Total de Eclosão: " & Media_Total_Eclosao.ToString & "%", FonteTítulo, Brushes.Black, MargemEsquerda + 350, TopoTotais + 15, New StringFormat())
        e.Graphics.DrawString("Média Total de Mortalidade: " & Media_Total_Mortalidade.ToString & "%", FonteTítulo, Brushes.Black, MargemEsquerda + 350, TopoTotais + 30, New StringFormat())
        e.Graphics.DrawString("Média Total de Natalidade: " & Media_Total_Natalidade.ToString & "%", FonteTítulo, Brushes.Black, MargemEsquerda + 350, TopoTotais + 45, New StringFormat())
        e.Graphics.DrawLine(DefinirPen, MargemEsquerda, MargemInferior, MargemDireita, MargemInferior)
        ' The footer sits on the bottom margin rule. It shows the time of printing, the report
        ' title and the page number.
        e.Graphics.DrawString(Date.Now.ToString & " - " & TituloRel.ToString, FonteCabeçalho2, Brushes.Black, MargemEsquerda, MargemInferior, New StringFormat())  'Desenha a String no documento
        e.Graphics.DrawString("Página : " & paginaAtual, FonteCabeçalho2, Brushes.Black, MargemDireita - 50, MargemInferior, New StringFormat())
        ' paginaAtual is a class field, so advancing it here makes the next PrintPage call print
        ' the next number.
        paginaAtual = paginaAtual + 1
        ' A page is followed by another only when it was filled; one with fewer rows ran out of records.
        If totLinhasImpressas >= linhasPorPagina Then      'se o total de linhas for maior ou igual ao total de linhas por página
            e.HasMorePages = True           'imprime mais uma página
        Else                       'se não
            e.HasMorePages = False          ' não há mais páginas a imprimir
        End If
    End Sub

    ''' <summary>
    ''' Prints a single production-control form page: a header with the logo and title, then the
    ''' image rel_cp.jpg three times at y 100, 445 and 790, 345 apart. HasMorePages is left at
    ''' false, so one page comes out.
    ''' </summary>
    Private Sub cr_Impressos_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim DefinirPen As Pen  'Declara o objeto pen que será utilizado para determinados riscavéis
        Dim Logo_MeldeBex_Relatorio As Rectangle
        Dim FonteTítulo As Font
        Dim FonteConteúdo As Font
        Dim MargemEsquerda As Single
        Dim MargemDireita As Single
        MargemEsquerda = e.MarginBounds.Left  'Rectangle área de impressão : x
        MargemDireita = e.MarginBounds.Right  'Rectangle área de impressão : Right
        DefinirPen = New Pen(Color.Black, 1) 'Trabalha sobre a instância do objeto pen
        ' The 300x60 logo box matches the exact size InserirLogomarcaDoCriatório accepts, so a
        ' custom logo is drawn without scaling.
        Logo_MeldeBex_Relatorio = New Rectangle(90, 25, 300, 60)
        FonteTítulo = New Font("Arial", 10, FontStyle.Bold)        ' Declara o tipo da fonte associada ao objeto FonteTítulo,"Arial",10,Bold
        FonteConteúdo = New Font("Arial", 9)    'Declara o tipo da fonte associada ao objeto FonteConteúdo,"Arial",9
        e.Graphics.DrawLine(DefinirPen, MargemEsquerda, 20, MargemDireita, 20)
        e.Graphics.DrawLine(DefinirPen, MargemEsquerda, 90, MargemDireita, 90)
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") = True Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), Logo_MeldeBex_Relatorio) ' Desenha Logo marca na parte de cima do relatório
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), Logo_MeldeBex_Relatorio) 'Desenha Logo MeldeBex na parte de cima do relatório
        End If
        e.Graphics.DrawString("CYDEVEX - Impresso", FonteConteúdo, Brushes.Black, MargemEsquerda + 477, 50, New StringFormat())
        e.Graphics.DrawString("Controle de Produção", FonteConteúdo, Brushes.Black, MargemEsquerda + 478, 67, New StringFormat())
        e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_cp.jpg")), 70, 100)
        e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_cp.jpg")), 70, 445)
        e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_cp.jpg")), 70, 790)
    End Sub

    ''' <summary>
    ''' Shows a print preview of the song-marking sheet. The preview calls mc_Impressos_PrintPage to
    ''' render the page. Exceptions raised while setting up or showing the dialog appear in a
    ''' message box with their full text.
    ''' </summary>
    Private Sub FichaDeMarcaçãoDeCantoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FichaDeMarcaçãoDeCantoToolStripMenuItem.Click
        Dim PrintDoc As New System.Drawing.Printing.PrintDocument() '  Cls_Imprimir_Rel_Ver : Declara e cria um objeto da classe PrintDocument 
        ' The handler has to be attached before ShowDialog, because the preview renders the
        ' document as the dialog opens.
        AddHandler PrintDoc.PrintPage, AddressOf mc_Impressos_PrintPage  '  Cls_Imprimir_Rel_Ver : Efetua o Linkagem entre o evento do componente PrintDocument e o método desenvolvido para impressão do relatório
        Dim PrintPrev As New System.Windows.Forms.PrintPreviewDialog()   '  Cls_Imprimir_Rel_Ver : Declara e cria uma o objeto da classe PrintPreviewDialog
        Try                       '  Cls_Imprimir_Rel_Ver : Verifica se o componente PrintPreviewDialog foi inicializado corretamente
            With PrintPrev            '  Cls_Imprimir_Rel_Ver : Trabalha sobre a instância do objeto PrintPreviewDialog
                .Document = PrintDoc          '  Cls_Imprimir_Rel_Ver : Define que o objeto PrintPreviewDialog imprimirão o documento especificado pela instância do objeto PrintDocument
                .WindowState = System.Windows.Forms.FormWindowState.Maximized  '  Cls_Imprimir_Rel_Ver : Define que Objeto PrintPreviewDialog se apresentará no tamanho máximo de exibão do monitor
                ' A zoom of 1 shows the page at 100% of its size.
                .PrintPreviewControl.Zoom = 1   '  Cls_Imprimir_Rel_Ver : Defini a percentagem que a visualização das páginas da impressão no controle PagePageView serão aumentadas ou diminuidas
                .Text = "Ficha de Marcação de Canto"
                .ShowDialog() '  Cls_Imprimir_Rel_Ver : Apresenta o objeto PrintPreview em modal
            End With
        Catch ex As Exception          '  Cls_Imprimir_Rel_Ver : Identifica se um erro foi gerado 
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Draws the sheet image rel_fmc.jpg twice on one page, at y 5 and y 566. HasMorePages stays
    ''' false, so the document is a single page.
    ''' </summary>
    Private Sub mc_Impressos_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_fmc.jpg")), 5, 5)
        e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_fmc.jpg")), 5, 566)
    End Sub

#End Region

#Region "O Menu Copiar o Banco de dados, Restaurar a última Cópia e Salvar Cópia Banco de Dados "

    ''' <summary>
    ''' Writes a compacted copy of bdccp.mdb to backup.mdb in the start folder. This is the file
    ''' RestaurarBancoDeDados reads back.
    ''' </summary>
    Private Sub CopiarBancoDeDadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiarBancoDeDadosToolStripMenuItem.Click
        Dim path As String = Application.StartupPath & "\bdccp.mdb"
        Dim backuppath As String = Application.StartupPath & "\backup.mdb"
        Dim dbe As New DBEngine
        If File.Exists(backuppath) Then
            ' DAO CompactDatabase fails when the destination file already exists, so an older
            ' backup is deleted before compacting.
            File.Delete(backuppath)
            dbe.CompactDatabase(path, backuppath)
            MessageBox.Show("Cópia do Banco do Dados foi realizada com sucesso!!!")
        Else
            dbe.CompactDatabase(path, backuppath)
            MessageBox.Show("Cópia do Banco do Dados foi realizada com sucesso!!!")
        End If
    End Sub

    ''' <summary>
    ''' Overwrites bdccp.mdb with backup.mdb from the start folder, only after the user confirms
    ''' with OK. If backup.mdb is absent, nothing is copied and no message is shown.
    ''' </summary>
    Private Sub RestaurarBancoDeDadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestaurarBancoDeDadosToolStripMenuItem.Click
        If MessageBox.Show("Esta operação vai restaurar a última cópia realizada", "Restauração do Banco de Dados", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
            Dim path As String = Application.StartupPath & "\bdccp.mdb"
            Dim backuppath As String = Application.StartupPath & "\backup.mdb"
            Dim dbe As New DBEngine
            If File.Exists(backuppath) Then
                ' Passing True to File.Copy lets the copy replace the existing database file.
                File.Copy(backuppath, path, True)
                MessageBox.Show("Restauração do Banco do Dados foi realizada com sucesso!!!")
            End If
        Else
            MessageBox.Show("Restauração do Banco do Dados não realizada!!!")
        End If
    End Sub

    ''' <summary>
    ''' Saves a compacted copy named backup.mdb in a folder the user picks. Cancelling the folder
    ''' dialog returns before anything is written.
    ''' </summary>
    Private Sub SalvarCopiadoBancoDeDadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvarCopiadoBancoDeDadosToolStripMenuItem.Click
        Dim path As String = Application.StartupPath & "\bdccp.mdb"
        Dim Backup_SalvarComo As New FolderBrowserDialog
        Dim backuppath As String
        Dim dbe As New DBEngine
        If Backup_SalvarComo.ShowDialog = Windows.Forms.DialogResult.OK Then
        Else
            Exit Sub
        End If
        ' The copy always takes the name backup.mdb, which is the name
        ' RestaurarBancodeDadosdeOutroLocal looks for in the folder it is given.
        backuppath = Backup_SalvarComo.SelectedPath & "\backup.mdb"
        If File.Exists(backuppath) Then
            File.Delete(backuppath)
            dbe.CompactDatabase(path, backuppath)
            MessageBox.Show("Cópia do Banco do Dados foi realizada com sucesso!!!")
        Else
            dbe.CompactDatabase(path, backuppath)
            MessageBox.Show("Cópia do Banco do Dados foi realizada com sucesso!!!")
        End If
    End Sub

    ''' <summary>
    ''' Restores bdccp.mdb from backup.mdb in a folder the user picks. It asks for confirmation
    ''' first, and cancelling the folder dialog stops without a message.
    ''' </summary>
    Private Sub RestaurarBancodeDadosdeOutroLocalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestaurarBancodeDadosdeOutroLocalToolStripMenuItem.Click
        If MessageBox.Show("Esta operação vai restaurar a cópia realizada", "Restauração do Banco de Dados", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
            Dim Backup_SelecionarRestaurar As New FolderBrowserDialog
            Dim path As String
            Dim backuppath As String
            Dim dbe As DBEngine
            If Backup_SelecionarRestaurar.ShowDialog = Windows.Forms.DialogResult.OK Then
            Else
                Exit Sub
            End If
            backuppath = Backup_SelecionarRestaurar.SelectedPath & "\backup.mdb"
            path = Application.StartupPath & "\bdccp.mdb"
            dbe = New DBEngine
            ' The copy only happens when both the current database and the chosen backup exist.
            ' Otherwise the handler ends silently.
            If File.Exists(path) AndAlso File.Exists(backuppath) Then
                File.Copy(backuppath, path, True)
                MessageBox.Show("Restauração do Banco do Dados foi realizada com sucesso!!!")
            End If
        Else
            MessageBox.Show("Restauração do Banco do Dados não realizada!!!")
        End If
    End Sub

#End Region

#Region "Alertas"
    ''' <summary>
    ''' Fills Alerta_View with nests that have not left the nest, according to the forecast chosen
    ''' in Alerta_ComboBox. Each row lists the registration, the mother's band, a hatch date and the
    ''' date 18 days after the first egg.
    ''' </summary>
    Private Sub Alerta_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Alerta_Button.Click
        If Alerta_ComboBox.Text = "" Then
            MessageBox.Show("Previsão não selecionada!!!")
        Else

            Dim query, texto_treze_dias, texto_dezoito_dias, texto_vinte_dias As String
            Dim DataPriOvo As Date

            Dim data_treze_dias As Date
            Dim data_dezoito_dias As Date
            Dim data_vinte_dias As Date

            Dim da As OleDbDataAdapter
            Dim ds As DataSet

            Dim I As Integer

            Alerta_View.Items.Clear()
            MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")

            ' The cut-off dates are counted back from the current moment. A nest whose first egg
            ' was 13 days ago reaches its 13-day mark today.
            data_treze_dias = Now.AddDays(-13) ' Pegando a data de hoje e diminuindo 13 dias
            data_dezoito_dias = Now.AddDays(-18)
            data_vinte_dias = Now.AddDays(-20)

            ' Dates are written into the SQL as dd/MM/yyyy text and turned back into dates by
            ' Jet's CDATE.
            texto_treze_dias = Format(data_treze_dias, "dd/MM/yyyy") 'Inserindo a variavel na string SQL que vai receber
            texto_dezoito_dias = Format(data_dezoito_dias, "dd/MM/yyyy")
            texto_vinte_dias = Format(data_vinte_dias, "dd/MM/yyyy")

            If Alerta_ComboBox.Text = "Previsão de hoje" Then
                ' "Previsão de hoje" matches first-egg dates exactly 13 or 18 days back, that is,
                ' nests reaching one of the two marks today.
                query = "Select n_registro, rep_anilha_mae, data_pri_ovo, data_nascimento from reproducao WHERE (data_pri_ovo = CDATE('" & texto_treze_dias & "') OR data_pri_ovo = CDATE('" & texto_dezoito_dias & "')) AND data_saida_ninho IS NULL ORDER BY data_pri_ovo" ' Setando a SQL com a variavel passada
            ElseIf Alerta_ComboBox.Text = "Previsão geral" Then
                ' "Previsão geral" matches first-egg dates later than 20 days back, which covers
                ' every nest that still has its 13-day and 18-day marks ahead or just behind.
                query = "Select n_registro, rep_anilha_mae, data_pri_ovo, data_nascimento from reproducao WHERE data_pri_ovo IS NOT NULL AND data_pri_ovo > CDATE('" & texto_vinte_dias & "') AND data_saida_ninho IS NULL ORDER BY data_pri_ovo" ' Setando a SQL com a variavel passada
            End If

            da = New OleDbDataAdapter(query, MyConnection)
            ds = New DataSet
            Try

                ' Fill opens and closes the connection itself. A failure is only shown in a
                ' message box, and the loop below then runs on whatever the DataSet holds.
                da.Fill(ds, "reproducao") ' Passando as informações da tabela para o DataSet
            Catch exc As Exception

                MsgBox(exc.Message) ' Se der erro, retorna aqui

            End Try
            For I = 0 To ds.Tables("reproducao").Rows.Count - 1
                Alerta_View.Items.Add(ds.Tables("reproducao").Rows(I).Item("n_registro"))
                Alerta_View.Items(I).SubItems.Add(ds.Tables("reproducao").Rows(I).Item("rep_anilha_mae"))
                DataPriOvo = CDate(ds.Tables("reproducao").Rows(I).Item("data_pri_ovo")) 'Formatando a data
                ' A null birth date turns into an empty string through ToString. In that case the
                ' hatch column shows the first egg plus 13 days; otherwise it shows the recorded
                ' birth date.
                If ds.Tables("reproducao").Rows(I).Item("data_nascimento").ToString() = "" Then
                    Alerta_View.Items(I).SubItems.Add(DataPriOvo.AddDays(13))
                Else
                    Alerta_View.Items(I).SubItems.Add(ds.Tables("reproducao").Rows(I).Item("data_nascimento"))
                End If
                Alerta_View.Items(I).SubItems.Add(DataPriOvo.AddDays(18))
            Next I
            ds.Tables("reproducao").Clear()
            MyConnection.Close()
        End If
    End Sub

#End Region

#Region "Menu Totais"
    ''' <summary>
    ''' Counts the birds in the plantel table whose cedido_nome and saida_motivo are both empty
    ''' strings. A row with NULL in either column does not match = '' and is not counted.
    ''' </summary>
    Private Sub bt_totaldoplantel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_totaldoplantel.Click

        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim SqlTotal As Integer
        Dim totplantel As String = "SELECT Count(*) from plantel WHERE cedido_nome = '' AND saida_motivo = ''"
        Dim comandosqltotplantel As New OleDbCommand(totplantel, MyConnection)
        MyConnection.Open()
        SqlTotal = Convert.ToInt32(comandosqltotplantel.ExecuteScalar())
        MyConnection.Close()

        MessageBox.Show("Total do plantel: " & SqlTotal.ToString, "Totais", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Counts rows with a non-empty adquirido_nome. NULL values do not satisfy &lt;&gt; '' and are
    ''' left out.
    ''' </summary>
    Private Sub bt_totaladquirido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_totaladquirido.Click

        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim SqlTotal As Integer
        Dim totadquirido As String = "SELECT Count(*) from plantel WHERE adquirido_nome <> ''"
        Dim comandosqltotadquirido As New OleDbCommand(totadquirido, MyConnection)
        MyConnection.Open()
        SqlTotal = Convert.ToInt32(comandosqltotadquirido.ExecuteScalar())
        MyConnection.Close()

        MessageBox.Show("Total de pássaros adquiridos: " & SqlTotal.ToString, "Totais", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Counts rows with a non-empty cedido_nome, with the same NULL rule as the other totals.
    ''' </summary>
    Private Sub bt_totalcedidos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_totalcedidos.Click

        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim SqlTotal As Integer
        Dim totcedido As String = "SELECT Count(*) from plantel WHERE cedido_nome <> ''"
        Dim comandosqltotcedido As New OleDbCommand(totcedido, MyConnection)
        MyConnection.Open()
        SqlTotal = Convert.ToInt32(comandosqltotcedido.ExecuteScalar())
        MyConnection.Close()

        MessageBox.Show("Total de pássaros cedidos: " & SqlTotal.ToString, "Totais", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Counts rows with any non-empty saida_motivo. The message groups all of these as deaths,
    ''' escapes and thefts.
    ''' </summary>
    Private Sub bt_totalObitos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_totalObitos.Click

        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim SqlTotal As Integer
        Dim totobito As String = "SELECT Count(*) from plantel WHERE saida_motivo <> ''"
        Dim comandosqltotobito As New OleDbCommand(totobito, MyConnection)
        MyConnection.Open()
        SqlTotal = Convert.ToInt32(comandosqltotobito.ExecuteScalar())
        MyConnection.Close()

        MessageBox.Show("Total de óbitos, fugas e roubos: " & SqlTotal.ToString, "Totais", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

#Region "Sair"

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click 'Menu de saída

        ' The question box uses the application title from the assembly info as its caption.
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then 'Verificação Sim ou Não
            Application.Exit() 'Se escolher sim sai da aplicação
        End If

    End Sub

#End Region

#Region "Inserir Logo Marca do Criatório"

    ''' <summary>
    ''' Installs a JPG logo as criatorio.jpg in the start folder after checking that it is exactly
    ''' 300x60. Both report headers then draw it in place of the default image.
    ''' </summary>
    Private Sub InserirLogomarcaDoCriatórioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserirLogomarcaDoCriatórioToolStripMenuItem.Click
        Dim Open_Logo As New OpenFileDialog
        Dim Logo As Bitmap
        Dim Caminho_da_Logo As String
        Open_Logo.Filter = "Imagem (*.jpg)|*.jpg"
        Open_Logo.Title = "Selecione a logomarca (300x60 pixels)"
        Open_Logo.CheckFileExists = True
        If Open_Logo.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Logo = New System.Drawing.Bitmap(Open_Logo.FileName)
            ' Only exactly 300 by 60 is accepted. A 600x120 image is refused even though it has
            ' the same proportions.
            If Logo.Width = 300 And Logo.Height = 60 Then
                Caminho_da_Logo = Application.StartupPath & "\criatorio.jpg"
                ' The existing logo is deleted and then replaced. Both branches copy with
                ' overwrite set to True.
                If IO.File.Exists(Caminho_da_Logo) Then
                    IO.File.Delete(Caminho_da_Logo)
                    IO.File.Copy(Open_Logo.FileName, Caminho_da_Logo, True)
                Else
                    IO.File.Copy(Open_Logo.FileName, Caminho_da_Logo, True)
                End If
                MessageBox.Show("Logomarca inserida com sucesso!!!")
            Else
                ' The refusal message reports the actual size, for example 640x480, so the user
                ' can see how far off the image is.
                MessageBox.Show("Logomarca não possui a dimensão correta: " & vbNewLine & Logo.Width.ToString & "x" & Logo.Height.ToString, "Logomarca deve ter 300x60", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub


#End Region

End Class
End Namespace
