Imports System.Text.RegularExpressions

''' <summary>
''' Reports, printed forms and utilities, each through its own menu item on the birds of
''' Relatorios.sql (three generations: AVP01/AVP02 and AVM01/AVM02, PAI01 x MAE01, FIL01 and FIL02;
''' AVP01 acquired, AVM01 given away, AVM02 dead; FUG01 escaped and SEM01, with no sex or dates;
''' 60 more birds in segment B2, 45 stolen ones). See Relatorios.vb.
''' </summary>
Public Class ReportsTests

    ''' <summary>
    ''' Ghostscript text is compared with all white space removed, so expected text is stripped the
    ''' same way before it is searched for.
    ''' </summary>
    Private Shared Function Sem(ByVal texto As String) As String
        Return Regex.Replace(texto, "\s", "")
    End Function

    ''' <summary>The preview's pages, and the rows its query selects and no others.</summary>
    <Theory>
    <InlineData("PlantelToolStripMenuItem", 2, "Relatório do Plantel|FIL02 Filha Dois F 15/04/2024|ENC027|MAE01|SEM01 Sem Dados ENC", "AVM01|AVM02")>
    <InlineData("PorNomeToolStripMenuItem=Mãe Cantora", 1, "Mãe Cantora - MAE01|Avô Materno - AVM01|Avó Materna - AVM02", "PAI01")>
    <InlineData("PesquisaPorAnilhaToolStripMenuItem=fil01", 1, "Filho Um - FIL01|Pai Campeão - PAI01|Avó Paterna - AVP02|Avó Materna - AVM02|Bisavô Um - BIS01", "FIL02")>
    <InlineData("NascidosPorPeriodoToolStripMenuItem=01/03/2024=30/04/2024", 1, "FIL01 Filho Um M 10/03/2024|FIL02", "PAI01")>
    <InlineData("FilhosdePássaroToolStripMenuItem=avp01", 1, "Filhote(s) do Pássaro: AVP01|PAI01 Pai Campeão", "FIL01")>
    <InlineData("FilhosdeCasalToolStripMenuItem=pai01=mae01", 1, "1 FIL01 FIL02 10/03/2024 20/04/2024|2 FIL03 14/06/2024", "")>
    <InlineData("PássarosAdquiridosToolStripMenuItem", 1, "AVP01 Avô Paterno", "PAI01")>
    <InlineData("PássarosCedidosToolStripMenuItem", 1, "AVM01 Avô Materno", "AVP01")>
    <InlineData("ÓbitoFugaERouboToolStripMenuItem", 1, "AVM02 Avó Materna F 13/04/2021 01/05/2024 Óbito|FUG01 Fujão Fuga|ROU045 Roubado 45 F 01/06/2019 01/06/2024 Roubo", "AVM01")>
    <InlineData("EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem=mae01", 1, "1 5 1 0 1 2 60% 33,33% 66,67%|Total de ovos: 9|Total Geral de Filhotes: 3", "")>
    <InlineData("EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem=mae02", 2, "143 4 0 0 1 0 0% 0% 0% _______________ Total de ovos: 172", "")>
    Public Sub RelatorioMostraAsLinhasDaConsulta(ByVal item As String, ByVal paginas As Integer, ByVal presentes As String, ByVal ausentes As String)
        ' The item is quoted so that answers with spaces, such as "Mãe Cantora", stay part of one
        ' argument; the scenario then splits it at "=" into the menu name and the answers.
        Dim v = ProgramaTests.Roda("relatorio """ & item & """")
        Assert.Equal(paginas.ToString, v("previa1.paginas"))
        For Each texto As String In presentes.Split("|"c)
            Assert.Contains(Sem(texto), v("previa1.texto"))
        Next
        For Each texto As String In ausentes.Split({"|"c}, StringSplitOptions.RemoveEmptyEntries)
            ' Absent texts are single words with no spaces, so they need no stripping; an empty
            ' string yields no entries, so nothing is checked.
            Assert.DoesNotContain(texto, v("previa1.texto"))
        Next
    End Sub

    <Fact>
    Public Sub VendasDoPeriodoComTotalEPassarosDoSegmento()
        ' Two items run in one process, and previews are numbered in the order they open: previa1
        ' is sales and previa2 is the segment. The answer "a1" is lowercase, yet the title shows
        ' "A1".
        Dim v = ProgramaTests.Roda("relatorio RelatórioDeVendasToolStripMenuItem=01/03/2024=30/04/2024 RelatórioPorSegmentoToolStripMenuItem=a1")
        Assert.Equal("Relatório de Vendas de 01/03/2024 a 30/04/2024", v("previa1.titulo"))
        Assert.Contains(Sem("NF001 05/03/2024 Comprador Alfa 123.456.789-00 R$ 150,50"), v("previa1.texto"))
        ' The total equals the two invoices shown: 150,50 + 200,00 = 350,50.
        Assert.Contains(Sem("NF002 10/04/2024 Comprador Beta 987.654.321-00 R$ 200,00 Total R$ 350,50"), v("previa1.texto"))
        Assert.DoesNotContain("NF003", v("previa1.texto"))
        Assert.Equal("Pássaros do Segmento: A1", v("previa2.titulo"))
        For Each anilha As String In {"AVP01", "AVP02", "PAI01", "MAE01", "FIL01", "FIL02"}
            Assert.Contains(anilha, v("previa2.texto"))
        Next
        Assert.DoesNotContain("AVM01", v("previa2.texto"))
        Assert.DoesNotContain("ENC001", v("previa2.texto"))
    End Sub

    <Fact>
    Public Sub ImpressosEEtiquetasEmVisualizacao()
        ' Neither item needs an answer. The labels then need a second run, because the "etiquetas"
        ' scenario selects only the FIL01 and FIL02 rows.
        Dim v = ProgramaTests.Roda("relatorio ControleDeReproduçãoToolStripMenuItem FichaDeMarcaçãoDeCantoToolStripMenuItem")
        Assert.Equal("Controle de Produção", v("previa1.titulo"))
        Assert.Contains(Sem("CYDEVEX - Impresso Controle de Produção"), v("previa1.texto"))
        Assert.Equal("1", v("previa1.paginas"))
        Assert.Equal("Ficha de Marcação de Canto", v("previa2.titulo"))
        Assert.Equal("1", v("previa2.paginas"))
        Dim e = ProgramaTests.Roda("etiquetas")
        Assert.Contains(Sem("FIL01 Filho Um Sexo: M Nascimento: 10/03/2024"), e("previa1.texto"))
        Assert.Contains(Sem("FIL02 Filha Dois"), e("previa1.texto"))
        ' The ring is joined to the start of its name, so only a PAI01 label would match, not a
        ' bare mention of PAI01.
        Assert.DoesNotContain("PAI01Pai", e("previa1.texto"))
    End Sub

    ''' <summary>Copiar, then a bird deleted, then Restaurar: the bird is back.</summary>
    <Fact>
    Public Sub RestauracaoTrazDeVoltaOQueFoiApagadoDepoisDaCopia()
        Dim v = ProgramaTests.Roda("copia")
        ' FIL02 is deleted after the copy is made, so the count drops to 0; after the restore it
        ' is back to 1.
        Assert.Equal("0", v("depois.FIL02"))
        Assert.Equal("1", v("restaurado.FIL02"))
    End Sub

    <Fact>
    Public Sub PdfDaArvoreTemOsAncestrais()
        Dim v = ProgramaTests.Roda("pdf")
        For Each nome As String In {"Filho Um", "FIL01", "Pai Campeão", "Mãe Cantora", "Avô Paterno", "Avó Paterna", "Avô Materno", "Avó Materna", "Bisavô Um"}
            Assert.Contains(Sem(nome), v("pdf"))
        Next
    End Sub

    <Fact>
    Public Sub LogomarcaSoComTamanho300x60()
        Dim v = ProgramaTests.Roda("logo")
        ' The 200x50 image is tried first, so criatorio.jpg cannot be left over from the 300x60
        ' one; reversing the order would make this check see that file.
        Assert.Equal("False", v("criatorio.200"))
        Assert.Equal("True", v("criatorio.300"))
    End Sub

End Class
