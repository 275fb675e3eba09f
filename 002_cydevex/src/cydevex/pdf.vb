Imports System.Data.OleDb
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace CYDEVEX
''' <summary>
''' Writes the family tree of the chosen bird to a PDF file: the bird, its parents, grandparents,
''' great-grandparents and great-great-grandparents, read from the saved query PROCARVGEN like the
''' family-tree report by ring.
''' </summary>
Public Class pdf

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub pdf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the birds that the form's controls pick the current bird from.
        Me.PlantelTableAdapter.Fill(Me.bdccpDataSet.plantel)
    End Sub

    Private Sub bt_gerapdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_gerapdf.Click
        ' Current is Nothing when the plantel table has no rows.
        If PlantelBindingSource.Current Is Nothing Then
            MessageBox.Show("Nenhum pássaro cadastrado", "Gera PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The ring of the current bird names the default file and is the key passed to the query.
        Dim anilha As String = CType(PlantelBindingSource.Current, DataRowView)("anilha").ToString
        Dim Salvar_Pdf As New SaveFileDialog
        Salvar_Pdf.Filter = "Arquivo PDF (*.pdf)|*.pdf"
        Salvar_Pdf.Title = "Salvar árvore genealógica"
        Salvar_Pdf.FileName = "Arvore_" & anilha & ".pdf"
        If Salvar_Pdf.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Any error from GeraPdf, including a ring the query does not find, is shown as a
                ' message, and no success message follows.
                GeraPdf(anilha, Salvar_Pdf.FileName)
                MessageBox.Show("PDF gerado com sucesso!!!", "Gera PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Draws the tree on one landscape A4 page, a column for each generation from the bird on the
    ''' left to its 16 great-great-grandparents on the right, fathers in blue and mothers in pink.
    ''' </summary>
    Friend Sub GeraPdf(ByVal anilha As String, ByVal arquivo As String)
        ' The resolver is assigned only while none is set, so later PDFs reuse the one set for the
        ' first.
        If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontesDoSistema()

        ' OLE DB passes parameters by position, so this one value fills the saved query's single
        ' parameter whatever its name.
        Dim prmANILHA As New OleDbParameter
        prmANILHA.ParameterName = "strANILHA"
        prmANILHA.Value = anilha
        Dim Dadapter As New OleDbDataAdapter
        Dim DSET As New DataSet
        Dadapter.SelectCommand = New OleDbCommand
        Dadapter.SelectCommand.Parameters.Add(prmANILHA)
        Dadapter.SelectCommand.CommandType = CommandType.Text
        ' With CommandType.Text, EXECUTE runs the query saved in the Jet database by its name.
        Dadapter.SelectCommand.CommandText = "EXECUTE PROCARVGEN"
        Dadapter.SelectCommand.Connection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        ' Fill opens the connection itself and closes it afterwards, because the connection is
        ' handed over closed.
        Dadapter.Fill(DSET, "Plantel")
        ' An unknown ring yields no rows, and this exception reaches bt_gerapdf_Click, which shows
        ' its message.
        If DSET.Tables(0).Rows.Count = 0 Then Throw New ArgumentException("Anilha não cadastrada")
        ' Same 63 columns as the report by ring: name, ring and sex of the bird, then name and ring of
        ' each ancestor, a father before his mate, generation after generation.
        Dim linha As DataRow = DSET.Tables(0).Rows(0)

        Dim documento As New PdfDocument
        documento.Info.Title = "Árvore Genealógica - " & anilha
        Dim pagina As PdfPage = documento.AddPage()
        pagina.Orientation = PdfSharp.PageOrientation.Landscape
        Dim g As XGraphics = XGraphics.FromPdfPage(pagina)
        Dim fonteTitulo As New XFont("Arial", 12, XFontStyleEx.Bold)
        Dim fonte As New XFont("Arial", 9)
        Dim fonteNome As New XFont("Arial", 7, XFontStyleEx.Bold)
        Dim fonteAnilha As New XFont("Arial", 7)

        g.DrawString("Controle para Criação de Passeriformes", fonte, XBrushes.Black, 30, 35)
        g.DrawString("Árvore Genealógica - " & linha(0).ToString & " - " & linha(1).ToString, fonteTitulo, XBrushes.Black, 30, 55)
        ' The date sits 90 points from the right edge, above the header rule that runs from margin
        ' to margin.
        g.DrawString(Date.Today.ToString("dd/MM/yyyy"), fonte, XBrushes.Black, pagina.Width.Point - 90, 35)
        g.DrawLine(XPens.Black, 30, 65, pagina.Width.Point - 30, 65)

        Const topo As Double = 80
        ' Height left for the boxes below the header: on a page 595 points high, 595 - 80 - 25 =
        ' 490.
        Dim alturaUtil As Double = pagina.Height.Point - topo - 25
        Dim largura As Double = 150
        ' Horizontal step between the five generation columns: on a page 842 points wide, (842 -
        ' 60 - 150) / 4 = 158. The last column then starts at 30 + 4 × 158 = 662 and ends 30
        ' points from the edge.
        Dim passo As Double = (pagina.Width.Point - 60 - largura) / 4
        ' Indexes run from 0 to 31; slot 0 stays unused so the slot arithmetic can start at 1.
        Dim caixas(31) As XRect
        ' Slot 1 is the bird; the father of slot n is slot 2n and the mother slot 2n + 1.
        For n As Integer = 1 To 31
            ' The generation is the floor of log2 n. The tiny addition stops an exact power of two
            ' such as 8 from coming out as 2.999... and landing in generation 2. For n = 5, log2
            ' is 2.32, so generation 2.
            Dim geracao As Integer = CInt(Math.Floor(Math.Log(n, 2) + 0.000001))
            Dim quantos As Integer = CInt(2 ^ geracao)
            ' Each generation splits the height evenly. With 490 points, generation 2 has 4 bands
            ' of 122.5, and slot 5 takes its second band (5 - 4 = 1), centred at 80 + 1.5 × 122.5
            ' = 263.75. A box is at most 40 high and otherwise 4 less than its band.
            Dim faixa As Double = alturaUtil / quantos
            Dim altura As Double = Math.Min(40, faixa - 4)
            caixas(n) = New XRect(30 + geracao * passo, topo + (n - quantos + 0.5) * faixa - altura / 2, largura, altura)
            Dim nome, anel As String
            Dim cor As XColor
            If n = 1 Then
                nome = linha(0).ToString
                anel = linha(1).ToString
                If linha(2).ToString = "F" Then
                    cor = XColors.DeepPink
                ElseIf linha(2).ToString = "M" Then
                    cor = XColors.Blue
                Else
                    cor = XColors.Black
                End If
            Else
                ' Ancestor columns come in pairs after the bird's three: slot 2 uses columns 3 and
                ' 4, slot 3 uses columns 5 and 6, and slot 31 uses columns 61 and 62, the last of
                ' the 63.
                nome = linha(3 + (n - 2) * 2).ToString
                anel = linha(4 + (n - 2) * 2).ToString
                ' Even slots are fathers, drawn in blue; odd slots are mothers, drawn in pink.
                cor = If(n Mod 2 = 0, XColors.Blue, XColors.DeepPink)
                ' The line from the child's box to this parent's box.
                Dim filho As XRect = caixas(n \ 2)
                ' The child's slot n \ 2 is smaller than n, so its box is already set when the
                ' loop reaches n. The line joins the middle of the child box's right side to the
                ' middle of this box's left side.
                g.DrawLine(XPens.DarkGray, filho.Right, filho.Top + filho.Height / 2, caixas(n).Left, caixas(n).Top + caixas(n).Height / 2)
            End If
            g.DrawRectangle(New XPen(cor, 1), caixas(n))
            Dim formato As New XStringFormat
            formato.Alignment = XStringAlignment.Center
            formato.LineAlignment = XLineAlignment.Near
            g.DrawString(nome, fonteNome, New XSolidBrush(cor), New XRect(caixas(n).Left + 2, caixas(n).Top + 2, largura - 4, 10), formato)
            ' The ring is drawn only in boxes at least 20 high. In generation 4 the band is 490 /
            ' 16 = 30.6 and the box 26.6, so the ring still prints there.
            If caixas(n).Height >= 20 Then
                g.DrawString(anel, fonteAnilha, New XSolidBrush(cor), New XRect(caixas(n).Left + 2, caixas(n).Top + 12, largura - 4, 10), formato)
            End If
        Next
        ' Writes the document to the path chosen in the save dialog.
        documento.Save(arquivo)
    End Sub

    ''' <summary>
    ''' PDFsharp draws with font files it is given: Arial where the machine has it, else Liberation
    ''' Sans or DejaVu Sans from the system's font folders.
    ''' </summary>
    Private Class FontesDoSistema
        Implements IFontResolver

        ''' <summary>
        ''' Font files in order of preference; the same index gives the bold face of each family.
        ''' </summary>
        Private Shared ReadOnly Normais() As String = {"arial.ttf", "LiberationSans-Regular.ttf", "DejaVuSans.ttf"}
        Private Shared ReadOnly Negritos() As String = {"arialbd.ttf", "LiberationSans-Bold.ttf", "DejaVuSans-Bold.ttf"}

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' Every family and italic request maps to these same files, so the whole page uses one
            ' typeface, normal or bold.
            Dim arquivo As String = Procura(If(bold, Negritos, Normais))
            ' A bold request with no bold file falls back to a regular one.
            If arquivo Is Nothing AndAlso bold Then arquivo = Procura(Normais)
            If arquivo Is Nothing Then Return Nothing
            ' The full path serves as the face name, which PDFsharp passes back to GetFont to read
            ' that file.
            Return New FontResolverInfo(arquivo)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(faceName)
        End Function

        Private Shared Function Procura(ByVal nomes() As String) As String
            Dim pastas As New List(Of String)
            ' The special Fonts folder is searched first when the system reports one;
            ' /usr/share/fonts is added for Linux font locations.
            If Environment.GetFolderPath(Environment.SpecialFolder.Fonts) <> "" Then pastas.Add(Environment.GetFolderPath(Environment.SpecialFolder.Fonts))
            pastas.Add("/usr/share/fonts")
            ' Names form the outer loop, so Arial in any folder beats Liberation Sans, and
            ' Liberation Sans beats DejaVu Sans.
            For Each nome As String In nomes
                For Each pasta As String In pastas
                    If Directory.Exists(pasta) Then
                        ' Subfolders are searched too, and the first match found is used.
                        Dim achados() As String = Directory.GetFiles(pasta, nome, SearchOption.AllDirectories)
                        If achados.Length > 0 Then Return achados(0)
                    End If
                Next
            Next
            Return Nothing
        End Function
    End Class

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form together with the program's other screens.
        Me.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        cantos.Close()
        subespecies.Close()
        caracteristicas.Close()
        despesas.Close()
        vendas.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub

End Class
End Namespace
