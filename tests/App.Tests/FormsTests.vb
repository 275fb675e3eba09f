''' <summary>
''' The record forms, their checks, the Menu's alerts and totals, and Sobre: each scenario of Formularios
''' runs the program's own forms in a fresh folder with a fresh registry, as ProgramaTests does.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' Holds the "caption|text" of each message box from the last scenario run. Every Roda call
    ''' replaces it, so each assertion sees only its own scenario's messages.
    ''' </summary>
    Private Mensagens As New List(Of String)

    ''' <summary>
    ''' The scenario's printed "name=value" pairs come back from ProgramaTests.Roda. The values of
    ''' the keys starting "mensagem." become Mensagens, and every pair is returned for the other
    ''' assertions.
    ''' </summary>
    Private Function Roda(ByVal cenario As String) As Dictionary(Of String, String)
        Dim valores = ProgramaTests.Roda(cenario)
        Mensagens = valores.Where(Function(v) v.Key.StartsWith("mensagem.")).Select(Function(v) v.Value).ToList
        Return valores
    End Function

    ''' <summary>
    ''' Dia builds the text a date column reads back as: today moved by the given number of days, in
    ''' dd/MM/yyyy, with a midnight time. Dia(0) is today and Dia(-13) is thirteen days earlier.
    ''' </summary>
    Private Shared Function Dia(ByVal dias As Integer) As String
        Return Date.Today.AddDays(dias).ToString("dd/MM/yyyy") & " 00:00:00"
    End Function

    <Fact>
    Public Sub PassarosGravadosVoltamDoBancoComDatasVaziasNulas()
        Dim v = Roda("passaros")
        Assert.Equal("2", v("passaro.linhas"))
        ' After the birth date come adquirido_data, adquirido_nome and cedido_nome. Unfilled
        ' fields leave adjacent slashes, so the purchase date that was never typed reads back
        ' empty and not as some date.
        Assert.Equal("Tiziu/M/01/01/2025 00:00:00///", v("passaro.AB123"))
        Assert.Equal("Fofa/F/01/01/2025 00:00:00//João/", v("passaro.CD456"))
    End Sub

    <Fact>
    Public Sub PessoasGravadasSaoAchadasPorCtfEPorNomeSemCaixaNemAcento()
        Dim v = Roda("pessoas")
        Assert.Equal("2", v("pessoa.linhas"))
        Assert.Equal("JOSÉ DA SILVA", v("pessoa.1234567"))
        ' The name query is answered in lower case ("josé da silva"). It still lands on the record
        ' saved as "JOSÉ DA SILVA", whose CTF the box then shows.
        Assert.Equal("1234567", v("busca.nome"))
        Assert.Equal("Maria Souza", v("busca.ctf"))
    End Sub

    <Fact>
    Public Sub CtfJaCadastradoEAvisado()
        Roda("ctfrepetido")
        ' The repeated CTF is never saved. The message comes while typing, when focus leaves the
        ' CTF box for the name box.
        Assert.Contains("Duplicidade|CTR já esta cadastrado", Mensagens)
    End Sub

    <Fact>
    Public Sub VendasGravadasSaoAchadasPelaNf()
        Dim v = Roda("vendas")
        ' The sale typed as "nf 001" is expected back as "NF001". Both sales carry the value 150
        ' that NovaVenda always types.
        Assert.Equal("Comprador Um/150", v("nf.NF001"))
        Assert.Equal("Comprador Dois/150", v("nf.NF002"))
        Assert.Equal("Comprador Dois", v("busca.nf"))
    End Sub

    <Fact>
    Public Sub NfJaCadastradaEAvisada()
        Roda("nfrepetida")
        ' "nf001", in lower case and without the space, is still expected to clash with the NF001
        ' already saved.
        Assert.Contains("Duplicidade|NF já esta cadastrada", Mensagens)
    End Sub

    <Fact>
    Public Sub ReproducoesGravadasComOsPaisEscolhidosNasListas()
        Dim v = Roda("reproducao")
        Assert.Equal("2", v("ninhada.linhas"))
        ' The columns are pai, mãe, first egg, birth, total eggs, soft-shelled eggs and the first
        ' chick's ring. The ring typed as "fi 1" reads back as FI1. Record 2 was typed with only
        ' its first-egg date, so four empty fields follow.
        Assert.Equal("AB123/CD456/" & Dia(-13) & "/" & Dia(0) & "/4/1/FI1", v("ninhada.1"))
        Assert.Equal("AB123/CD456/" & Dia(-18) & "////", v("ninhada.2"))
    End Sub

    <Fact>
    Public Sub OvosPerdidosAlemDoTotalEMaisDeSeisOvosSaoRecusados()
        Dim v = Roda("ovosimpossiveis")
        ' The first clutch has 2 eggs in total but 2 soft-shelled plus 1 broken, so 3 are lost out
        ' of 2.
        Assert.Contains("Gravação|Quantidade de Ovos incorreta", Mensagens)
        ' The second clutch has a total of 7, more than six.
        Assert.Contains("Gravação|Total de Ovos incorreto", Mensagens)
        ' Neither clutch may be saved.
        Assert.Equal("0", v("ninhada.linhas"))
    End Sub

    <Fact>
    Public Sub FilhotesDaNinhadaEntramNoPlantelSoComOsPaisNele()
        Dim v = Roda("filhotes")
        ' This message comes from the second inclusion, made after CD456 is deleted from the
        ' plantel.
        Assert.Contains("Inclusão de Filhotes|Anilha do Pai e/ou da Mãe não encontrada no plantel ou repetida", Mensagens)
        ' The first inclusion adds both chick rings. The list of rings already registered is
        ' empty, and the box's line break shows as " / ".
        Assert.Contains("Inclusão de Filhotes|Anilha(s) Incluída(s): FI1 , FI2 / Anilha(s) já Cadastrada(s): ", Mensagens)
        ' The four birds are AB123, CD456, FI1 and FI2.
        Assert.Equal("4", v("passaro.linhas"))
        ' The columns are nome, sexo, dt_nascimento, pai_anilha and mae_nome. Each chick is named
        ' after its number and the clutch's record, gets sex "I" and today's date, and links to
        ' the father's ring and the mother's name.
        Assert.Equal("Filhote1 - Registro: 1/I/" & Dia(0) & "/AB123/Fofa", v("passaro.FI1"))
        Assert.Equal("Filhote2 - Registro: 1/I/" & Dia(0) & "/AB123/Fofa", v("passaro.FI2"))
    End Sub

    <Fact>
    Public Sub TotaisContamFilhotesNoPlantelENaoComoCedidos()
        Roda("totais")
        ' There are six birds in the table: the couple, two chicks, GH1 ceded to Pedro and GH2
        ' lost through Fuga. The plantel total is expected to be 4, and the chicks must not be
        ' counted among the ceded birds.
        Assert.Equal({"Totais|Total do plantel: 4", "Totais|Total de pássaros adquiridos: 1", "Totais|Total de pássaros cedidos: 1",
                      "Totais|Total de óbitos, fugas e roubos: 1"}, Mensagens.Where(Function(m) m.StartsWith("Totais|")))
    End Sub

    <Fact>
    Public Sub AlertaListaAsNinhadasDeHojeEAsDosUltimosVinteDias()
        Dim v = Roda("alerta")
        ' Joins the record numbers printed under one forecast prefix, in the order the keys come
        ' out of v.
        Dim lista = Function(previsao As String) String.Join(",", v.Keys.Where(Function(k) k.StartsWith(previsao & ".")).Select(Function(k) k.Substring(previsao.Length + 1)))
        ' Records 1 and 2 (first egg 13 and 18 days ago) are due today. Record 3 (5 days ago)
        ' joins them only in the general list. Record 4 (30 days ago) and record 5 (already out of
        ' the nest) appear in neither.
        Assert.Equal("2,1", lista("Previsão de hoje"))
        Assert.Equal("2,1,3", lista("Previsão geral"))
        ' Record 1's row shows the mother's ring, then today, then today plus five days.
        Assert.Equal("CD456/" & Date.Today.ToString("dd/MM/yyyy") & "/" & Date.Today.AddDays(5).ToString("dd/MM/yyyy"), v("Previsão de hoje.1"))
    End Sub

    <Fact>
    Public Sub FormatosMostradosEDatasVaziasGravadasComoNulas()
        Dim v = Roda("formatos")
        ' Focus stays in the total box after "4" is typed into it.
        Assert.Equal("Qtde_totovosTextBox", v("saiu"))
        ' The date typed key by key is saved as a date. The mating time is saved with today's
        ' date. The blank second date and the other dates are saved as NULL.
        Assert.Equal("2026-12-15 00:00:00|" & Date.Today.ToString("yyyy-MM-dd") & " 07:30:00|nulo|nulo|nulo|4|Casal calmo", v("gravado"))
        ' The date typed after the first save is saved for record 2 as that new date, not left
        ' empty.
        Assert.Equal("2026-12-16 00:00:00", v("segundo"))
        ' The stored time was moved to another day, but the box shows only the time.
        Assert.Equal("07:30", v("Gala_hora1MaskedTextBox"))
        Assert.Equal("850,00", v("Adquirido_valorTextBox"))
        Assert.Equal("R$ 150,00", v("ValortotalTextBox"))
        ' Saving the three forms without editing keeps the moved time, 850 and 150 as they were.
        Assert.Equal("2020-01-05 07:30:00|850|150", v("regravado"))
    End Sub

    <Theory>
    <InlineData("cantos", "cantos.Canto um=", "depois.Canto um=")>
    <InlineData("subespecies", "subespecies.Sporophila angolensis=Curió", "depois.Sporophila angolensis=Curió")>
    <InlineData("caracteristicas", "caracteristicas.MB=Muito bom", "depois.MB=Muito bom")>
    Public Sub GradeGravaDuasLinhasEExcluiUma(ByVal cenario As String, ByVal primeira As String, ByVal restante As String)
        Dim v = Roda(cenario)
        ' The partial-row check runs only for grids of more than one column, so cantos prints no
        ' "parcial.aberto".
        If cenario <> "cantos" Then Assert.Equal("False", v("parcial.aberto"))
        Assert.Equal("2", v(cenario & ".linhas"))
        ' The grid shows one row more than the two saved records: its line for a new entry.
        Assert.Equal("3", v(cenario & ".gradelinhas"))
        ' The row at index 1 was deleted, so the record that stays is the first one typed.
        Assert.Equal("1", v("depois.linhas"))
        ' Pairs are compared as "key=value". The one-column cantos grid prints only its key, so an
        ' empty value follows "=".
        Assert.Contains(primeira, v.Select(Function(p) p.Key & "=" & p.Value))
        Assert.Contains(restante, v.Select(Function(p) p.Key & "=" & p.Value))
    End Sub

    <Fact>
    Public Sub DespesasColoremETotalizamEntradasESaidasEExcluemSoALinhaEscolhida()
        Dim v = Roda("despesas")
        Assert.Equal("1", v("depois.linhas"))
        ' The 200 expense deleted by GravaNaGrade is typed again, so totals are 150 in, 200 out,
        ' and 150 - 200 = -50 overall.
        Assert.Equal("Total Entrada: R$ 150,00", v("lb_totalE"))
        Assert.Equal("Total Saída: R$ 200,00", v("lb_totalS"))
        Assert.Equal("Total Geral: -R$ 50,00", v("lb_total"))
        ' Entries and exits are expected in different row background colours, given as ARGB colour
        ' names.
        Assert.Equal("ffebf5fc", v("cor.Venda de filhote"))
        Assert.Equal("fffcebeb", v("cor.Ração"))
        ' The period queried runs from 01/12/2026 to 11/12/2026. Only the 150 entry of 10/12 falls
        ' inside it, so the period total is 150.
        Assert.Contains("|Total Geral: R$ 150,00", Mensagens)
        Assert.Equal("2", v("restantes.linhas"))
        ' Of the two same-day "Ração" expenses, the 200 one was deleted and the 50 one stays.
        Assert.Equal("50", v("restantes.Ração"))
    End Sub

    <Fact>
    Public Sub PassarosDeOutroCriatorioGravadosComAnilhaNormalizada()
        Dim v = Roda("outrocriatorio")
        Assert.Equal("2", v("fora.linhas"))
        ' "xy 1" is expected back as XY1.
        Assert.Equal("Pai de fora/M", v("fora.XY1"))
        Assert.Equal("Mãe de fora/F", v("fora.ZZ9"))
    End Sub

    <Fact>
    Public Sub AnilhaDoPlantelRecusadaNoOutroCriatorio()
        Dim v = Roda("anilhadoplantel")
        ' "ab123" is expected to match the plantel's AB123 despite its case, and no row is saved.
        Assert.Contains("Erro|Anilha já cadastrada no cadastro do PLANTEL", Mensagens)
        Assert.Equal("0", v("fora.linhas"))
    End Sub

    <Fact>
    Public Sub SobreMostraInstalacaoEnderecoERecusaRegistroErrado()
        Dim v = Roda("sobre")
        ' As an integer, ddMMyy drops a leading zero of the day. A five-digit value therefore
        ' splits as d/MM/yy and a six-digit one as dd/MM/yy.
        Dim hoje As String = CInt(Date.Today.ToString("ddMMyy")).ToString
        Assert.Equal("Data de Instalação: " & If(hoje.Length = 5, hoje.Substring(0, 1) & "/" & hoje.Substring(1, 2) & "/" & hoje.Substring(3), hoje.Substring(0, 2) & "/" & hoje.Substring(2, 2) & "/" & hoje.Substring(4)), v("instalacao"))
        ' The expected format is six digits (the first from 2 to 9), a hyphen, then twelve
        ' hexadecimal digits.
        Assert.Matches("^Número de Instalação: [2-9]\d{5}-[0-9A-Fa-f]{12}$", v("numero"))
        ' The registry number answered, "000000", must be refused.
        Assert.Contains("|Número de Registro incorreto!!!", Mensagens)
    End Sub

End Class
