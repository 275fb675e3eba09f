' Runs the main menu form's start-up registration check and opens the program's other windows and
' reports. On load it reads three values from the current user's CYDEVEX registry key, or creates
' them on first run, and stores each as a binary string. NiNc derives a value from the install
' number and compares it with the stored key number. If they differ, a one-month trial counted
' from the stored install date decides whether menus and buttons get disabled. The plantel report
' shares the fields MyConnection, Leitor and paginaAtual across its BeginPrint, PrintPage and
' EndPrint handlers, which must run in that order; the two family-tree searches confirm the entry
' exists before opening a landscape preview.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Win32

Namespace CYDEVEX

    Partial Public Class Menu
        Inherits System.Windows.Forms.Form

        'Declaração de variáveis 
        'Adicona achado
        'driz tamanho da imagem

        Private Sub menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The three registry values DI, NI and NC drive the whole check; the rest of the
            ' method only decides which label text, colour and enabled state to show.
            Dim regkey As Microsoft.Win32.RegistryKey
            Dim criado As Microsoft.Win32.RegistryKey
            Dim gerador As New Random
            Dim DI As Integer       'DATA INICIAL   04/06/12
            Dim NI As Integer       'NÚMERO DE INSTALAÇÃO        1654
            Dim NC As Integer       'NÚMERO DO CHAVE    789
            Dim DC As Date          'DATA DE CALCULO    23/05/2012
            Dim DE As Date          'DATA DE EXPIRAÇÃO  23/06/2012

            'cria chave
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\CYDEVEX")
            ' An empty key, with no values, counts as a first run, so values are written only
            ' once; later loads take the Else branch and read them back.
            If regkey.ValueCount = 0 Then
                criado = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software", True)
                regkey = criado.CreateSubKey("CYDEVEX")

                'CRIA AS INFORMAÇÕES NECESSÁRIAS
                DI = Format(Now, "dd") & Format(Now, "MM") & Format(Now, "yy")
                ' The + binds tighter than &, so the first digit is Next(1, 9) + 1, in 2..9, and
                ' is never zero; with two seconds digits and three digits in 1..8 the result
                ' always has six digits, which NiNc needs to fill its six slots.
                NI = Int(gerador.Next(1, 9)) + 1 & Format(Now, "ss") & Int(gerador.Next(1, 9)) & Int(gerador.Next(1, 9)) & Int(gerador.Next(1, 9))
                NC = "123456"

                ' The values are saved as base-2 text from Convert.ToString(value, 2) and must be
                ' read back through BinToDec, not as plain numbers.
                regkey.SetValue("DI", Convert.ToString(DI, 2))
                regkey.SetValue("NI", Convert.ToString(NI, 2))
                regkey.SetValue("NC", Convert.ToString(NC, 2))

                criado.Close()
                regkey.Close()
            Else
                ' GetValue returns Object and is handed to BinToDec as a String through implicit
                ' conversion; the Long result is narrowed back to Integer.
                NI = BinToDec(regkey.GetValue("NI"))
                DI = BinToDec(regkey.GetValue("DI"))
                NC = BinToDec(regkey.GetValue("NC"))
                regkey.Close()
            End If

            'CALCULAR SE EXISTE NÚMEO DE REGISTRO VÁLIDO
            If NiNc(NI) = NC Then
                lb_REG.Text = "Desenvolvido por Beldaren F. Miratix"
                lb_REG.ForeColor = Color.RoyalBlue
            Else
                'CALCULA DIFERENÇA DE DATAS 
                DC = Format(Now, "dd/MM/yyyy")
                ' DI was built from day, month and two-digit year, and the Integer conversion
                ' drops a leading zero of the day, so five digits mean a one-digit day and six
                ' mean a two-digit day; the substrings are split accordingly and CDate parses them
                ' in the current culture's date order.
                If DI.ToString.Length = 5 Then
                    DE = Format(CDate(DI.ToString.Substring(0, 1) & "/" & DI.ToString.Substring(1, 2) & "/" & DI.ToString.Substring(3, 2)), "dd/MM/yyyy")
                Else
                    DE = Format(CDate(DI.ToString.Substring(0, 2) & "/" & DI.ToString.Substring(2, 2) & "/" & DI.ToString.Substring(4, 2)), "dd/MM/yyyy")
                End If

                'CALCULAR SE SOFTWARE AINDA ESTÁ VÁLIDO
                If DE.AddMonths(1) > DC Then          'Se vencimento > que a data atual VERDADEIRO
                    ' The trial runs one calendar month from the install date DE, and the label
                    ' shows that end date.
                    lb_REG.Text = "Programa não registrado!!! - Expira em: " & DE.AddMonths(1)
                    lb_REG.ForeColor = Color.Maroon
                Else                                  'Se vencimento <= que a data atual FALSO
                    ' Once the month has passed, registration, reports, printouts, database copy
                    ' and restore, PDF generation, logo insertion and the alert and total controls
                    ' are disabled for this session.
                    lb_REG.Text = "Programa não registrado!!! - Expirou em: " & DE.AddMonths(1)
                    lb_REG.ForeColor = Color.Maroon
                    '========================DESABILITAR ITES DO MENU==================================
                    CadastroToolStripMenuItem.Enabled = False
                    RelatóriosToolStripMenuItem.Enabled = False
                    ImpressosToolStripMenuItem.Enabled = False
                    CopiarBancoDeDadosToolStripMenuItem.Enabled = False
                    RestaurarBancoDeDadosToolStripMenuItem.Enabled = False
                    RestaurarBancodeDadosdeOutroLocalToolStripMenuItem.Enabled = False
                    GeraPdfÁrvoreGenealóficaToolStripMenuItem.Enabled = False
                    InserirLogomarcaDoCriatórioToolStripMenuItem.Enabled = False
                    Alerta_ComboBox.Enabled = False
                    Alerta_Button.Enabled = False
                    Alerta_View.Enabled = False
                    bt_totaldoplantel.Enabled = False
                    bt_totaladquirido.Enabled = False
                    bt_totalcedidos.Enabled = False
                    bt_totalObitos.Enabled = False
                End If
            End If
        End Sub

        'FUNÇÃO PARA CONVERTER DECIMAL PARA BINÁRIO
        Function DecToBin(ByVal dec As Long) As String
            ' Builds the base-2 text by taking remainders of repeated integer division by 2 and
            ' prepending each one; for 6 the steps give "0", then "10", then "110", and 0 yields
            ' "0".
            Dim temp As Long
            temp = dec
            DecToBin = Trim(Str(temp Mod 2))
            temp = temp \ 2
            Do While temp
                DecToBin = Trim(Str(temp Mod 2)) & DecToBin
                temp = temp \ 2
            Loop
        End Function

        'FUNÇÃO PARA CONVERTER BINÁRIO PARA DECIMAL
        Function BinToDec(ByVal bin As String) As Long
            ' Reads the string from its rightmost character, weighting the i-th digit from the
            ' right by 2^(i-1); "101" gives 1 + 0 + 4 = 5, and an empty string leaves the result
            ' at 0.
            Dim i As Integer
            For i = 1 To Len(bin)
                BinToDec = BinToDec + Mid(bin, Len(bin) - i + 1, 1) * 2 ^ (i - 1)
            Next i
        End Function

        'FUNÇÃO CRIPTOGRAFA
        Function NiNc(ByVal ch As String)
            ' Holds one result per digit, indices 0 to 5, so input longer than six characters
            ' would overrun the array, and shorter input leaves trailing zeros that still get
            ' concatenated.
            Dim valor(5) As Integer
            Dim parImpar As Boolean
            Dim i As Integer
            parImpar = True
            ' Digits at even positions become 9 minus the digit and those at odd positions 10
            ' minus the digit; a 3 turns into 6 or 7, and a 0 at an odd position becomes 10, which
            ' adds one character to the result.
            For i = 0 To ch.Length - 1
                If parImpar Then
                    valor(i) = (8 - ch.Substring(i, 1)) + 1
                    parImpar = False
                Else
                    valor(i) = (8 - ch.Substring(i, 1)) + 2
                    parImpar = True
                End If
            Next
            ' The six values are joined as text and returned as Object, and menu_Load compares
            ' that result with the Integer NC.
            Return valor(0) & valor(1) & valor(2) & valor(3) & valor(4) & valor(5)
        End Function

#Region "Pássaros"
        ''' <summary>
        ''' Each menu handler below calls Focus and then Show on a form object declared elsewhere;
        ''' none of them shares state with the others.
        ''' </summary>
        Private Sub PássarosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PássarosToolStripMenuItem.Click
            passaros.Focus()
            passaros.Show()
        End Sub
#End Region

#Region "Pessoas"
        Private Sub PessoasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PessoasToolStripMenuItem.Click
            pessoas.Focus()
            pessoas.Show()
        End Sub
#End Region

#Region "Cantos"
        Private Sub CantosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CantosToolStripMenuItem.Click
            cantos.Focus()
            cantos.Show()
        End Sub
#End Region

#Region "SubEspécie"
        Private Sub SubEspéciesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubEspéciesToolStripMenuItem.Click
            subespecies.Focus()
            subespecies.Show()
        End Sub
#End Region

#Region "Doenças"
        Private Sub DoençasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoençasToolStripMenuItem.Click
            doencas.Focus()
            doencas.Show()
        End Sub
#End Region

#Region "Reprodução"
        Private Sub ReToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReToolStripMenuItem.Click
            reproducao.Focus()
            reproducao.Show()
        End Sub
#End Region

#Region "Características"
        Private Sub CaracterísticasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaracterísticasToolStripMenuItem.Click
            caracteristicas.Focus()
            caracteristicas.Show()
        End Sub
#End Region

#Region "Sobre"
        Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
            sobre.Focus()
            sobre.Show()
        End Sub
#End Region

#Region "Despesas"
        Private Sub DespesasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DespesasToolStripMenuItem.Click
            despesas.Focus()
            despesas.Show()
        End Sub
#End Region

#Region "Cadastro Vendas "
        Private Sub CadastroDeVendasnfsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CadastroDeVendasnfsToolStripMenuItem.Click
            vendas.Focus()
            vendas.Show()
        End Sub
#End Region

#Region "Pássaros - Pais de outro Criatório"
        Private Sub PássarosPaisDeoutroCriatórioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PássarosPaisDeoutroCriatórioToolStripMenuItem.Click
            outrocriatorio.Focus()
            outrocriatorio.Show()
        End Sub
#End Region

#Region "Manutenção "
        ''' <summary>
        ''' This PDF item is one of the items menu_Load disables once the trial has expired.
        ''' </summary>
        Private Sub GeraPdfÁrvoreGenealóficaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeraPdfÁrvoreGenealóficaToolStripMenuItem.Click
            pdf.Focus()
            pdf.Show()
        End Sub
#End Region

#Region "Impressos Criatório"
        Private Sub EtiquetaParaGaiolaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EtiquetaParaGaiolaToolStripMenuItem.Click
            etq.Focus()
            etq.Show()
        End Sub
#End Region

#Region "Relatórios"
        Private Sub PlantelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlantelToolStripMenuItem.Click
            ' Only creates the connection; Begin_Print opens it and End_Print closes it, so each
            ' print or preview pass from the dialog opens and closes it once.
            MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
            Dim p As New PrintDocument()                        'Define o PrintDocument
            Dim pd As New PrintPreviewDialog()
            ' The handler order matters: BeginPrint sets Leitor and resets paginaAtual before the
            ' first PrintPage, and EndPrint releases both after the last page.
            AddHandler p.PrintPage, AddressOf Relatorios_PrintPage
            AddHandler p.BeginPrint, AddressOf Begin_Print
            AddHandler p.EndPrint, AddressOf End_Print
            TituloRel = "Relatório do Plantel"
            Try
                With pd
                    .Document = p
                    .WindowState = FormWindowState.Maximized
                    .PrintPreviewControl.Zoom = 1
                    .Text = TituloRel
                    ' ShowDialog makes the preview run the document's print cycle, which fires the
                    ' three handlers wired above.
                    .ShowDialog()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End Sub

        'Começa impressão
        Private Sub Begin_Print(ByVal sender As Object, ByVal e As PrintEventArgs)
            Dim sSelect As String
            ' Only animals whose cedido_nome and saida_motivo are empty strings are listed, oldest
            ' birth date first; a NULL in either column does not equal '' and leaves the row out.
            sSelect = "SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY') from plantel WHERE cedido_nome ='' AND saida_motivo ='' ORDER BY dt_nascimento"
            Dim sqlCommand As New OleDbCommand(sSelect, MyConnection)
            MyConnection.Open()
            Leitor = sqlCommand.ExecuteReader()
            paginaAtual = 1
        End Sub

        'Imprime relatório
        Private Sub Relatorios_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim fonte As Font
            Dim fonteCabecalho As Font, t05br As Font, t06l As Font, fonteRodape As Font
            Dim linhasPorPagina As Single = 0F
            Dim quantLinhas As Integer = 0
            Dim LeftMargin As Single
            Dim TopMargin As Single
            Dim RightMargin As Single
            Dim BottomMargin As Single
            Dim yTotalLinha As Single = 0F
            Dim caneta As Pen
            LeftMargin = e.MarginBounds.Left
            ' Rows start 100 units below the top margin, leaving room for the header lines and
            ' image drawn at fixed positions.
            TopMargin = e.MarginBounds.Top + 100
            RightMargin = e.MarginBounds.Right
            BottomMargin = e.MarginBounds.Bottom

            caneta = New Pen(Color.Black, 1)
            fonteCabecalho = New Font("Arial", 9, FontStyle.Bold)
            t05br = New Font("Arial", 14, FontStyle.Bold)
            t06l = New Font("Arial", 12, FontStyle.Bold)
            fonteRodape = New Font("Arial", 8)
            fonte = New Font("Arial", 9)

            quantLinhas = 0
            'cabeçalho
            Dim mesDia As Integer = 0

            ' The header lines at y 60, 160 and 190 are absolute page coordinates that do not
            ' follow the margins.
            e.Graphics.DrawLine(caneta, LeftMargin, 60, RightMargin, 60)
            e.Graphics.DrawLine(caneta, LeftMargin, 160, RightMargin, 160)

            'caregar imagem do criatório s existir
            If File.Exists(Application.StartupPath & "\criatorio.jpg") Then
                ' The breeder's own image is used when criatorio.jpg sits beside the executable;
                ' otherwise the bundled header image is drawn in the same destRect.
                e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
            Else
                e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
            End If


            e.Graphics.DrawString("Controle para Criação", fonte, Brushes.Black, LeftMargin + 465, 90, New StringFormat())
            e.Graphics.DrawString("de Passeriformes", fonte, Brushes.Black, LeftMargin + 478, 110, New StringFormat())
            e.Graphics.DrawString("Anilha", fonteCabecalho, Brushes.Black, LeftMargin + 5, 170, New StringFormat())
            e.Graphics.DrawString("Nome", fonteCabecalho, Brushes.Black, LeftMargin + 100, 170, New StringFormat())
            e.Graphics.DrawString("Sexo", fonteCabecalho, Brushes.Black, LeftMargin + 510, 170, New StringFormat())
            e.Graphics.DrawString("Nascimento", fonteCabecalho, Brushes.Black, LeftMargin + 550, 170, New StringFormat())
            e.Graphics.DrawLine(caneta, LeftMargin, 190, RightMargin, 190)

            ' Rows per page are the margin height divided by one line height, minus nine lines; a
            ' height of 900 with 15-unit lines gives 60 - 9 = 51 rows.
            linhasPorPagina = CInt(e.MarginBounds.Height / fonte.GetHeight(e.Graphics) - 9)
            '*************
            Dim anilha, nome, nascimento, sexo As String
            '*************
            While quantLinhas < linhasPorPagina AndAlso Leitor.Read()
                ' GetString needs text columns. The birth date is text here only because the query
                ' formats it. GetString throws on DBNull, so an empty name, sex or birth date is
                ' printed as a single space.
                anilha = Leitor.GetString(0)
                nome = If(Leitor.IsDBNull(1), " ", Leitor.GetString(1))
                sexo = If(Leitor.IsDBNull(2), " ", Leitor.GetString(2))
                nascimento = If(Leitor.IsDBNull(3), " ", Leitor.GetString(3))
                ' Each row's y position is the row start plus the row count times the font's line
                ' height.
                yTotalLinha = TopMargin + quantLinhas * fonte.GetHeight(e.Graphics)
                e.Graphics.DrawString(anilha.ToString, fonte, Brushes.Black, LeftMargin + 5, yTotalLinha, New StringFormat())
                e.Graphics.DrawString(nome.ToString, fonte, Brushes.Black, LeftMargin + 105, yTotalLinha, New StringFormat())
                e.Graphics.DrawString(sexo.ToString, fonte, Brushes.Black, LeftMargin + 520, yTotalLinha, New StringFormat())
                e.Graphics.DrawString(nascimento.ToString, fonte, Brushes.Black, LeftMargin + 552, yTotalLinha, New StringFormat())
                ' Read is tested only after the row limit, so a full page stops without consuming
                ' a record that would otherwise be skipped.
                quantLinhas += 1
            End While

            'rodape
            e.Graphics.DrawLine(caneta, LeftMargin, BottomMargin, RightMargin, BottomMargin)
            e.Graphics.DrawString(DateTime.Now.ToString & " - " & TituloRel.ToString, fonteRodape, Brushes.Black, LeftMargin, BottomMargin, New StringFormat())
            e.Graphics.DrawString("Página : " & paginaAtual, fonteRodape, Brushes.Black, RightMargin - 50, BottomMargin, New StringFormat())
            ' The page number lives in a shared field, because each PrintPage call is a separate
            ' event, and Begin_Print resets it to 1.
            paginaAtual = paginaAtual + 1
            ' A page is followed by another only when it was filled; one with fewer rows ran out of records.
            If quantLinhas >= linhasPorPagina Then
                ' When the row count is an exact multiple of the page size, the final page carries
                ' only the header and footer.
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If

        End Sub

        'Finaliza a impressão
        Private Sub End_Print(ByVal sender As Object, ByVal e As PrintEventArgs)
            ' Closes the reader before the connection it reads from.
            Leitor.Close()
            MyConnection.Close()
        End Sub
#End Region

#Region "Pesquisar arvore Genealógica por NOME"
        Private Sub PorNomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorNomeToolStripMenuItem.Click
            Dim sSelect As String

            ' The connection is built fresh on each search, and the field is reused by the other
            ' report handlers.
            MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
            varAnilhaPsq = InputBox("Informe NOME completo:", "Pesquisa Árvore Genealógica", "")
            ' InputBox returns an empty string on cancel, so the query then runs with an empty
            ' name and normally ends in the not-found message.
            varAnilhaPsq = varAnilhaPsq.Trim.ToUpper.ToString
            sSelect = "SELECT nome FROM plantel WHERE nome = ?"
            Dim sqlCommand As New OleDbCommand(sSelect, MyConnection)
            ' OleDb binds ? placeholders by position, so the parameter name given here is not used
            ' for matching.
            sqlCommand.Parameters.AddWithValue("?", varAnilhaPsq)
            MyConnection.Open()
            Leitor = sqlCommand.ExecuteReader()

            ' Only the existence check needs the database here; the reader and connection are
            ' closed before the preview, and the searched value stays in varAnilhaPsq.
            If Leitor.HasRows = True Then
                Leitor.Close()
                MyConnection.Close()

                Dim p As New PrintDocument()
                AddHandler p.PrintPage, AddressOf pa_RelatoriosNOME_PrintPage
                AddHandler p.QueryPageSettings, AddressOf Paisagem_QueryPageSettings
                Dim pd As New PrintPreviewDialog()
                ' Landscape is set on the default settings, and Paisagem_QueryPageSettings is also
                ' wired for each page.
                p.DefaultPageSettings.Landscape = True
                Try
                    With pd
                        .Document = p
                        .WindowState = FormWindowState.Maximized
                        .PrintPreviewControl.Zoom = 1
                        .Text = "ArvoreGenealogica"
                        .ShowDialog()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            Else
                Leitor.Close()
                MyConnection.Close()
                MessageBox.Show("Nome não cadastrado")
            End If
        End Sub
#End Region

#Region "Pesquisar arvore Genealógica por ANILHA"
        Private Sub PesquisaPorAnilhaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PesquisaPorAnilhaToolStripMenuItem.Click
            Dim sSelect As String

            MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
            varAnilhaPsq = InputBox("Informe ANILHA:", "Pesquisa Árvore Genealógica", "")
            ' Unlike the name search, inner spaces are removed too, so " ab 12 " becomes "AB12"
            ' before the lookup.
            varAnilhaPsq = varAnilhaPsq.Trim.Replace(" ", "").ToUpper.ToString

            sSelect = "SELECT nome FROM plantel WHERE anilha = ?"
            Dim sqlCommand As New OleDbCommand(sSelect, MyConnection)
            sqlCommand.Parameters.AddWithValue("?", varAnilhaPsq)
            MyConnection.Open()
            Leitor = sqlCommand.ExecuteReader()

            ' Same flow as the name search: confirm the ring exists, close the reader and
            ' connection, then open the landscape preview.
            If Leitor.HasRows() = True Then
                Leitor.Close()
                MyConnection.Close()

                Dim p As New PrintDocument()
                AddHandler p.PrintPage, AddressOf pa_RelatoriosANILHA_PrintPage
                AddHandler p.QueryPageSettings, AddressOf Paisagem_QueryPageSettings
                Dim pd As New PrintPreviewDialog()
                p.DefaultPageSettings.Landscape = True
                Try
                    With pd
                        .Document = p
                        .WindowState = FormWindowState.Maximized
                        .PrintPreviewControl.Zoom = 1
                        .Text = "ArvoreGenealogica"
                        .ShowDialog()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            Else
                Leitor.Close()
                MyConnection.Close()
                MessageBox.Show("Anilha não cadastrada")
            End If

        End Sub
#End Region

    End Class

End Namespace
