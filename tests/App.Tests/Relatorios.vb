Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

''' <summary>
''' Scenarios of the reports, printed forms and utilities (run by Driver in the program's own folder):
''' the birds of Relatorios.sql go into bdccp.mdb, then a menu item of Menu is clicked and each window
''' it opens is answered as a user would: an InputBox gets the next answer, a message box its OK, a
''' file dialog a path, and a print preview is printed again into a PostScript file whose pages are
''' counted and whose text is read back with Ghostscript. Prints "name=value" lines.
''' </summary>
Public Module Relatorios

    Private Pasta As String = AppDomain.CurrentDomain.BaseDirectory
    Private Respostas As New Queue(Of String)
    Private Vistos As New HashSet(Of Form)
    Private Previas As Integer

    ''' <summary>relatorio ITEM [answers...] | copia | pdf | logo</summary>
    Public Sub Roda(ByVal args() As String)
        Semeia()
        Dim menu As New CYDEVEX.Menu
        menu.Show()
        Application.DoEvents()
        Select Case args(0)
            Case "relatorio"
                For Each item As String In args.Skip(1)
                    Dim partes() As String = item.Split("="c)
                    For Each resposta As String In partes.Skip(1)
                        Respostas.Enqueue(resposta)
                    Next
                    Atende(Sub() Clica(menu, partes(0)))
                Next
            Case "etiquetas"
                Atende(Sub() Clica(menu, "EtiquetaParaGaiolaToolStripMenuItem"))
                Dim form As Form = Application.OpenForms("etq")
                Dim grade As DataGridView = CType(form.Controls.Find("PlantelDataGridView", True)(0), DataGridView)
                grade.ClearSelection()
                For Each linha As DataGridViewRow In grade.Rows
                    If "FIL01 FIL02".Contains(linha.Cells(0).Value.ToString) Then linha.Selected = True
                Next
                Atende(Sub() CType(form.Controls.Find("bt_imprimir", True)(0), Button).PerformClick())
            Case "copia"
                Atende(Sub() Clica(menu, "CopiarBancoDeDadosToolStripMenuItem"))
                Sql("DELETE FROM plantel WHERE anilha = 'FIL02'")
                Console.WriteLine("depois.FIL02=" & Sql("SELECT count(*) FROM plantel WHERE anilha = 'FIL02'").ToString)
                Atende(Sub() Clica(menu, "RestaurarBancoDeDadosToolStripMenuItem"))
                Console.WriteLine("restaurado.FIL02=" & Sql("SELECT count(*) FROM plantel WHERE anilha = 'FIL02'").ToString)
            Case "pdf"
                Dim arquivo As String = Path.Combine(Pasta, "arvore.pdf")
                Atende(Sub() Clica(menu, "GeraPdfÁrvoreGenealóficaToolStripMenuItem"))
                Dim form As Form = Application.OpenForms("pdf")
                Dim anilhas As ComboBox = CType(form.Controls.Find("AnilhaComboBox", True)(0), ComboBox)
                anilhas.SelectedIndex = anilhas.FindStringExact("FIL01")
                Respostas.Enqueue(arquivo)
                Atende(Sub() CType(form.Controls.Find("bt_gerapdf", True)(0), Button).PerformClick())
                Console.WriteLine("pdf=" & Texto(arquivo))
            Case "logo"
                ' Mono's file dialog opens in the current folder and draws thumbnails of its images on a
                ' thread that can deadlock with Open; so it opens in an empty folder.
                Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Pasta, "vazia")).FullName)
                For Each tamanho As Size In {New Size(200, 50), New Size(300, 60)}
                    Dim arquivo As String = Path.Combine(Pasta, "logo" & tamanho.Width & ".jpg")
                    Using imagem As New Bitmap(tamanho.Width, tamanho.Height)
                        imagem.Save(arquivo, Imaging.ImageFormat.Jpeg)
                    End Using
                    Respostas.Enqueue(arquivo)
                    Atende(Sub() Clica(menu, "InserirLogomarcaDoCriatórioToolStripMenuItem"))
                    Console.WriteLine("criatorio." & tamanho.Width & "=" & File.Exists(Path.Combine(Pasta, "criatorio.jpg")).ToString)
                Next
        End Select
        menu.Close()
    End Sub

    ''' <summary>bdccp.mdb made by the program's own data layer, then the birds of Relatorios.sql put in.</summary>
    Private Sub Semeia()
        Sql(File.ReadAllText(Path.Combine(Pasta, "Relatorios.sql")))
    End Sub

    ''' <summary>Runs SQL through the program's OleDb (its stand-in over SQLite) and gives the first value.</summary>
    Friend Function Sql(ByVal texto As String) As Object
        Dim conexao As Object = Activator.CreateInstance(Type.GetType("System.Data.OleDb.OleDbConnection, App"), "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(Pasta, "bdccp.mdb"))
        Dim comando As Object = Activator.CreateInstance(Type.GetType("System.Data.OleDb.OleDbCommand, App"), texto, conexao)
        conexao.Open()
        Try
            Return comando.ExecuteScalar()
        Finally
            conexao.Close()
        End Try
    End Function

    Private Sub Clica(ByVal menu As Form, ByVal nome As String)
        Item(menu.MainMenuStrip.Items, nome).PerformClick()
        Application.DoEvents()
    End Sub

    Private Function Item(ByVal itens As ToolStripItemCollection, ByVal nome As String) As ToolStripMenuItem
        For Each opcao As ToolStripMenuItem In itens.OfType(Of ToolStripMenuItem)()
            If opcao.Name = nome Then Return opcao
            Dim achado As ToolStripMenuItem = Item(opcao.DropDownItems, nome)
            If achado IsNot Nothing Then Return achado
        Next
        Return Nothing
    End Function

    ''' <summary>Runs the action while a timer answers every window it opens.</summary>
    Private Sub Atende(ByVal acao As Action)
        Dim relogio As New System.Windows.Forms.Timer
        relogio.Interval = 200
        AddHandler relogio.Tick, AddressOf Responde
        relogio.Start()
        acao()
        relogio.Stop()
    End Sub

    Private Sub Responde(ByVal sender As Object, ByVal e As EventArgs)
        For Each aberto As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Vistos.Contains(aberto) Then Continue For
            Dim botoes = Controles(aberto).OfType(Of Button)()
            If TypeOf aberto Is PrintPreviewDialog Then
                Vistos.Add(aberto)
                Previas += 1
                Imprime(CType(aberto, PrintPreviewDialog).Document, "previa" & Previas, aberto.Text)
                aberto.Close()
            ElseIf aberto.GetType.Name = "MessageBoxForm" Then
                Vistos.Add(aberto)
                Console.WriteLine("mensagem=" & aberto.Text)
                Dim ok As Button = botoes.FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                If ok IsNot Nothing Then ok.PerformClick() Else aberto.Close()
            ElseIf aberto.GetType Is GetType(Form) AndAlso Controles(aberto).OfType(Of TextBox).Any Then
                ' Visual Basic's InputBox: a plain form with a text box, OK and Cancel.
                Vistos.Add(aberto)
                Controles(aberto).OfType(Of TextBox).First.Text = Respostas.Dequeue()
                botoes.First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
            ElseIf aberto.GetType.Name = "DialogForm" Then
                ' Mono's file dialog: the name box takes a full path, then Open or Save.
                Vistos.Add(aberto)
                Controles(aberto).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Respostas.Dequeue()
                botoes.First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
            End If
        Next
    End Sub

    Private Function Controles(ByVal pai As Control) As IEnumerable(Of Control)
        Dim todos As New List(Of Control)
        For Each filho As Control In pai.Controls
            todos.Add(filho)
            todos.AddRange(Controles(filho))
        Next
        Return todos
    End Function

    ''' <summary>
    ''' Prints the document the preview shows again: into a preview controller, whose pages are the
    ''' ones the user sees, and into a PostScript file, whose text is read back.
    ''' </summary>
    Private Sub Imprime(ByVal documento As PrintDocument, ByVal nome As String, ByVal titulo As String)
        Dim arquivo As String = Path.Combine(Pasta, nome & ".ps")
        Dim anterior As PrintController = documento.PrintController
        Dim paginas As New PreviewPrintController
        documento.PrintController = paginas
        documento.Print()
        documento.PrintController = New Gravador(arquivo)
        documento.Print()
        documento.PrintController = anterior
        Console.WriteLine(nome & ".titulo=" & titulo)
        Console.WriteLine(nome & ".paginas=" & paginas.GetPreviewPageInfo().Length)
        Console.WriteLine(nome & ".texto=" & Texto(arquivo))
    End Sub

    ''' <summary>The text of a PostScript or PDF file, all white space taken out.</summary>
    Private Function Texto(ByVal arquivo As String) As String
        Dim inicio As New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- """ & arquivo & """")
        inicio.UseShellExecute = False
        inicio.RedirectStandardOutput = True
        Using processo As Process = Process.Start(inicio)
            Dim saida As String = processo.StandardOutput.ReadToEnd()
            processo.WaitForExit()
            Return Regex.Replace(saida, "\s", "")
        End Using
    End Function

    ''' <summary>
    ''' A print controller that records the pages in a PostScript file, through the libgdiplus
    ''' PostScript surface Mono prints with, without sending a job to the printer. It draws in points
    ''' (the page's hundredths of an inch scaled by 0.72), where libgdiplus lays out every string.
    ''' </summary>
    Private Class Gravador
        Inherits PrintController

        <DllImport("gdiplus.dll")>
        Private Shared Function GdipGetPostScriptGraphicsContext(ByVal arquivo As String, ByVal largura As Integer, ByVal altura As Integer, ByVal dpiX As Double, ByVal dpiY As Double, ByRef grafico As IntPtr) As Integer
        End Function

        <DllImport("gdiplus.dll")>
        Private Shared Function GdipGetPostScriptSavePage(ByVal grafico As IntPtr) As Integer
        End Function

        Private ReadOnly Arquivo As String
        Private Contexto As IntPtr
        Private Grafico As Graphics
        Private Estado As GraphicsState

        Public Sub New(ByVal arquivo As String)
            Me.Arquivo = arquivo
        End Sub

        Public Overrides Sub OnStartPrint(ByVal document As PrintDocument, ByVal e As PrintEventArgs)
            ' A sheet large enough for all the page holds, however libgdiplus scales it.
            Dim pagina As PageSettings = document.DefaultPageSettings
            Dim largura As Integer = If(pagina.Landscape, pagina.PaperSize.Height, pagina.PaperSize.Width)
            Dim altura As Integer = If(pagina.Landscape, pagina.PaperSize.Width, pagina.PaperSize.Height)
            GdipGetPostScriptGraphicsContext(Arquivo, largura * 2, altura * 2, 72, 72, Contexto)
            Grafico = Graphics.FromHdc(Contexto)
        End Sub

        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            Estado = Grafico.Save()
            Grafico.PageUnit = GraphicsUnit.Point
            Grafico.PageScale = 0.72F
            Return Grafico
        End Function

        Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
            Grafico.Restore(Estado)
            GdipGetPostScriptSavePage(Contexto)
        End Sub

        Public Overrides Sub OnEndPrint(ByVal document As PrintDocument, ByVal e As PrintEventArgs)
            Grafico.Dispose()
        End Sub
    End Class

End Module
