Imports System.Reflection

''' <summary>
''' Scenarios for the record forms (FormsTests), run by Driver in a process of their own: each opens the
''' forms from the program's Menu, types into their boxes and grids, clicks their buttons and prints what
''' it reads back, "name=value" a line. Message boxes are answered Yes (or OK) and printed as
''' "mensagem.N=caption|text"; input boxes get the answers queued in Respostas.
''' </summary>
Public Module Formularios

    ''' <summary>
    ''' Answers for input boxes, dequeued in order by AtendeDialogos. Once the queue is empty, a box
    ''' gets an empty answer.
    ''' </summary>
    Private ReadOnly Respostas As New Queue(Of String)
    ''' <summary>
    ''' Forms already answered. A box still closing on the next tick is neither answered nor printed
    ''' again.
    ''' </summary>
    Private ReadOnly Atendidos As New HashSet(Of Form)
    ''' <summary>
    ''' Numbers the printed messages from 1 across the whole scenario, so each "mensagem." key is
    ''' distinct.
    ''' </summary>
    Private Mensagens As Integer
    ''' <summary>
    ''' The program's main form. Every form is opened through its menu strip, and Totais and Alerta
    ''' click its own buttons.
    ''' </summary>
    Private Menu As CYDEVEX.Menu

    ''' <summary>
    ''' An unknown scenario returns False without opening anything, so the caller can tell it apart
    ''' from one that ran.
    ''' </summary>
    Public Function Roda(ByVal cenario As String) As Boolean
        Dim cenarios As New Dictionary(Of String, Action) From {
            {"passaros", AddressOf Passaros}, {"pessoas", AddressOf Pessoas}, {"ctfrepetido", AddressOf CtfRepetido},
            {"vendas", AddressOf Vendas}, {"nfrepetida", AddressOf NfRepetida}, {"reproducao", AddressOf Reproducao},
            {"ovosimpossiveis", AddressOf OvosImpossiveis}, {"filhotes", AddressOf Filhotes}, {"totais", AddressOf Totais},
            {"alerta", AddressOf Alerta}, {"cantos", AddressOf Cantos}, {"subespecies", AddressOf Subespecies},
            {"caracteristicas", AddressOf Caracteristicas}, {"despesas", AddressOf Despesas},
            {"outrocriatorio", AddressOf OutroCriatorio}, {"anilhadoplantel", AddressOf AnilhaDoPlantel}, {"sobre", AddressOf Sobre},
            {"formatos", AddressOf Formatos}}
        If Not cenarios.ContainsKey(cenario) Then Return False
        ' A modal box blocks the scenario inside PerformClick. The box's own message loop still
        ' raises this timer's ticks on the UI thread, so AtendeDialogos can answer it every 100
        ' ms.
        Dim relogio As New Timer With {.Interval = 100}
        AddHandler relogio.Tick, AddressOf AtendeDialogos
        relogio.Start()
        Menu = New CYDEVEX.Menu
        Menu.Show()
        ' Lets the Menu finish loading and showing before the scenario clicks its items.
        Application.DoEvents()
        cenarios(cenario)()
        ' Closed here, not left to the finalizers at exit (Mono's fail on a tool strip's text box).
        For Each aberto As Form In Application.OpenForms.Cast(Of Form).Reverse.ToArray
            ' The forms are copied to an array and closed newest first, because each Close removes
            ' a form from OpenForms.
            aberto.Close()
        Next
        Application.DoEvents()
        ' The timer is stopped only after the closes, so a box raised while a form closes is still
        ' answered.
        relogio.Stop()
        Return True
    End Function

    ''' <summary>Answers the message and input boxes the forms open, as a user would.</summary>
    Private Sub AtendeDialogos(ByVal sender As Object, ByVal e As EventArgs)
        ' Copied first, since setting DialogResult ends the dialog and changes OpenForms during
        ' the loop.
        For Each aberto As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Atendidos.Contains(aberto) Then Continue For
            ' Message boxes are found by the name of the form's type. Their text and button set
            ' are read from its non-public instance fields by reflection.
            If aberto.GetType.Name = "MessageBoxForm" Then
                Atendidos.Add(aberto)
                Dim campo = Function(nome As String) aberto.GetType.GetField(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(aberto)
                Mensagens += 1
                ' Line breaks become " / " so a message stays on one printed line; the tests
                ' expect that form.
                Console.WriteLine("mensagem." & Mensagens & "=" & aberto.Text & "|" & CStr(campo("msgbox_text")).Replace(vbCrLf, " / "))
                Dim botoes As MessageBoxButtons = CType(campo("msgbox_buttons"), MessageBoxButtons)
                ' A Yes/No or Yes/No/Cancel box gets Yes and any other gets OK. Setting
                ' DialogResult closes the modal box.
                aberto.DialogResult = If(botoes = MessageBoxButtons.YesNo OrElse botoes = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
            ElseIf aberto.GetType Is GetType(Form) AndAlso aberto.Controls.OfType(Of TextBox).Any Then
                Atendidos.Add(aberto)
                aberto.Controls.OfType(Of TextBox).First.Text = If(Respostas.Count > 0, Respostas.Dequeue, "")
                aberto.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Function Abre(ByVal item As String, ByVal nome As String) As Form
        ' Only items under the Cadastro menu are reached this way. An item name not in that
        ' drop-down throws.
        CType(Menu.MainMenuStrip.Items("CadastroToolStripMenuItem"), ToolStripMenuItem).DropDownItems(item).PerformClick()
        Application.DoEvents()
        ' The form is found by its Name. If the click opened nothing of that name, Nothing is
        ' returned.
        Return Application.OpenForms(nome)
    End Function

    Private Function Caixa(ByVal form As Form, ByVal nome As String) As Control
        ' The search goes through nested containers and takes the first match. A name found
        ' nowhere throws.
        Return form.Controls.Find(nome, True)(0)
    End Function

    ''' <summary>Clicks a button of the form's tool strips (the navigator's Novo, Excluir, Gravar, searches).</summary>
    Private Sub Clica(ByVal form As Form, ByVal nome As String)
        For Each barra As ToolStrip In form.Controls.OfType(Of ToolStrip)
            ' Every tool strip of the form holding that item gets the click. A name in none of
            ' them clicks nothing and raises no error.
            If barra.Items.ContainsKey(nome) Then barra.Items(nome).PerformClick()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Types into a box as a user does: the box gets the focus, and the one left is validated.</summary>
    Private Sub Digita(ByVal form As Form, ByVal nome As String, ByVal texto As String)
        Dim alvo As Control = Caixa(form, nome)
        ' Moving the focus makes the box left behind validate now. A value typed last is therefore
        ' checked only when something else takes the focus, which is why scenarios type into
        ' ObsTextBox before Gravar.
        form.ActiveControl = alvo
        Dim combo As ComboBox = TryCast(alvo, ComboBox)
        ' A combo whose list holds the exact text gets that item selected, so its selection and
        ' binding react as to a pick. Any other text is set as Text.
        If combo IsNot Nothing AndAlso combo.FindStringExact(texto) >= 0 Then combo.SelectedIndex = combo.FindStringExact(texto) Else alvo.Text = texto
        Application.DoEvents()
    End Sub

    ''' <summary>Types into a box key by key, through the box's own handling of each typed character.</summary>
    Private Sub Tecla(ByVal form As Form, ByVal nome As String, ByVal teclas As String)
        Dim alvo As Control = Caixa(form, nome)
        form.ActiveControl = alvo
        For Each tecla As Char In teclas
            ' WM_CHAR (&H102) is passed straight to the control's WndProc for each character, so
            ' the box's own key handling (a mask, for instance) places each digit. Reading Handle
            ' makes sure the control has one.
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(alvo, {Message.Create(alvo.Handle, &H102, New IntPtr(AscW(tecla)), IntPtr.Zero)})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>Types a row into a grid: each cell is edited in turn, as with Tab between them; Nothing skips a cell.</summary>
    Private Sub DigitaLinha(ByVal grade As DataGridView, ByVal linha As Integer, ByVal ParamArray textos() As String)
        grade.Focus()
        For coluna As Integer = 0 To textos.Length - 1
            If textos(coluna) Is Nothing Then Continue For
            ' Rows.Count - 2 from the callers is the row Novo just added, the one above the grid's
            ' new-entry line.
            grade.CurrentCell = grade.Rows(linha).Cells(coluna)
            ' BeginEdit(True) selects the cell's contents, so the value set next replaces them.
            grade.BeginEdit(True)
            Dim lista As ComboBox = TryCast(grade.EditingControl, ComboBox)
            ' Combo cells are set by SelectedItem, so the text must equal an item of their list.
            ' Other cells take the text in their editing box.
            If lista IsNot Nothing Then lista.SelectedItem = textos(coluna) Else grade.EditingControl.Text = textos(coluna)
        Next
        Application.DoEvents()
    End Sub

    Private Sub Fecha(ByVal form As Form)
        form.Close()
        Application.DoEvents()
    End Sub

    ''' <summary>Prints the rows the form's navigator goes through, one line a row keyed by its first column.</summary>
    Private Sub ImprimeLinhas(ByVal prefixo As String, ByVal form As Form, ByVal ParamArray colunas() As String)
        ' Reads the first BindingNavigator's source. Its Count is the number of rows it can move
        ' through.
        Dim lista As BindingSource = form.Controls.OfType(Of BindingNavigator).First.BindingSource
        Console.WriteLine(prefixo & ".linhas=" & lista.Count)
        ' Each item is a DataRowView, so the names given are data column names, not control names.
        ' Two rows with the same first column print the same key twice.
        For Each linha As DataRowView In lista.List
            Console.WriteLine(prefixo & "." & linha(colunas(0)).ToString & "=" & String.Join("/", colunas.Skip(1).Select(Function(c) linha(c).ToString)))
        Next
    End Sub

    ' ---- Pássaros, and the birds the other scenarios need ----

    Private Sub NovoPassaro(ByVal form As Form, ByVal anilha As String, ByVal nome As String, ByVal sexo As String, ByVal ParamArray outros() As String)
        ' Novo, then the four fields every bird gets, then optional box-name/value pairs. An odd
        ' count of extras would throw on the missing value.
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "AnilhaTextBox", anilha)
        Digita(form, "NomeTextBox", nome)
        Digita(form, "SexoComboBox", sexo)
        Digita(form, "Dt_nascimentoTextBox", "01/01/2025")
        For i As Integer = 0 To outros.Length - 1 Step 2
            Digita(form, outros(i), outros(i + 1))
        Next
        Clica(form, "PlantelBindingNavigatorSaveItem")
    End Sub

    ''' <summary>
    ''' The father AB123 and the mother CD456, bought from João: the parents the reproduction and
    ''' outro-criatório scenarios type in.
    ''' </summary>
    Private Sub Casal()
        Dim form As Form = Abre("PássarosToolStripMenuItem", "passaros")
        NovoPassaro(form, "AB123", "Tiziu", "M")
        NovoPassaro(form, "CD456", "Fofa", "F", "Adquirido_nomeTextBox", "João")
        Fecha(form)
    End Sub

    Private Sub Passaros()
        Casal()
        ' Opened again so the rows printed are the ones read from the database.
        Dim form As Form = Abre("PássarosToolStripMenuItem", "passaros")
        ImprimeLinhas("passaro", form, "anilha", "nome", "sexo", "dt_nascimento", "adquirido_data", "adquirido_nome", "cedido_nome")
    End Sub

    ' ---- Pessoas ----

    Private Sub NovaPessoa(ByVal form As Form, ByVal ctf As String, ByVal nome As String)
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "Reg_ctfMaskedTextBox", ctf)
        Digita(form, "NomeTextBox", nome)
        Clica(form, "PessoasBindingNavigatorSaveItem")
    End Sub

    Private Sub Pessoas()
        Dim form As Form = Abre("PessoasToolStripMenuItem", "pessoas")
        NovaPessoa(form, "1234567", "JOSÉ DA SILVA")
        NovaPessoa(form, "7654321", "Maria Souza")
        Fecha(form)
        form = Abre("PessoasToolStripMenuItem", "pessoas")
        ImprimeLinhas("pessoa", form, "reg_ctf", "nome")
        ' Answer for the input box the name search opens. The CTF box is read after it to see
        ' which record the search moved to.
        Respostas.Enqueue("josé da silva")
        Clica(form, "ToolStripBT_psqNOME")
        Console.WriteLine("busca.nome=" & Caixa(form, "Reg_ctfMaskedTextBox").Text)
        Respostas.Enqueue("7654321")
        Clica(form, "ToolStripBT_psqCTF")
        Console.WriteLine("busca.ctf=" & Caixa(form, "NomeTextBox").Text)
    End Sub

    Private Sub CtfRepetido()
        Dim form As Form = Abre("PessoasToolStripMenuItem", "pessoas")
        NovaPessoa(form, "1234567", "José")
        ' The second record is never saved. Typing the name moves focus off the CTF box, which is
        ' when the repeat is expected to be reported.
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "Reg_ctfMaskedTextBox", "1234567")
        Digita(form, "NomeTextBox", "Outro")
    End Sub

    ' ---- Vendas ----

    Private Sub NovaVenda(ByVal form As Form, ByVal nf As String, ByVal nome As String)
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "NfTextBox", nf)
        Digita(form, "NomeTextBox", nome)
        Digita(form, "ValortotalTextBox", "150")
        Clica(form, "NfBindingNavigatorSaveItem")
    End Sub

    Private Sub Vendas()
        Dim form As Form = Abre("CadastroDeVendasnfsToolStripMenuItem", "vendas")
        NovaVenda(form, "nf 001", "Comprador Um")
        NovaVenda(form, "NF002", "Comprador Dois")
        Fecha(form)
        form = Abre("CadastroDeVendasnfsToolStripMenuItem", "vendas")
        ImprimeLinhas("nf", form, "nf", "nome", "valortotal")
        ' Queried in lower case with a space, against the stored NF002.
        Respostas.Enqueue("nf 002")
        Clica(form, "BT_psqnf")
        Console.WriteLine("busca.nf=" & Caixa(form, "NomeTextBox").Text)
    End Sub

    Private Sub NfRepetida()
        Dim form As Form = Abre("CadastroDeVendasnfsToolStripMenuItem", "vendas")
        NovaVenda(form, "NF001", "Comprador Um")
        Clica(form, "BindingNavigatorAddNewItem")
        ' Repeats NF001 in another spelling. Typing the name moves focus off the NF box, and
        ' nothing is saved.
        Digita(form, "NfTextBox", "nf001")
        Digita(form, "NomeTextBox", "Outro")
    End Sub

    ' ---- Reprodução, filhotes, alertas e totais ----

    Private Sub NovaReproducao(ByVal form As Form, ByVal numero As String, ByVal priOvo As Date, ByVal ParamArray outros() As String)
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "N_registroTextBox", numero)
        ' The parent combos list the plantel's rings, so Casal must have run first.
        Digita(form, "Rep_anilha_paiComboBox", "AB123")
        Digita(form, "Rep_anilha_maeComboBox", "CD456")
        Digita(form, "Data_pri_ovoMaskedTextBox", priOvo.ToString("dd/MM/yyyy"))
        For i As Integer = 0 To outros.Length - 1 Step 2
            Digita(form, outros(i), outros(i + 1))
        Next
        ' Moves focus off the last box typed, so its check runs before Gravar.
        Digita(form, "ObsTextBox", "")
        Clica(form, "ReproducaoBindingNavigatorSaveItem")
    End Sub

    Private Function Ninhada() As Form
        Casal()
        Dim form As Form = Abre("ReToolStripMenuItem", "reproducao")
        ' Record 1: first egg 13 days ago, born today, 4 eggs of which 1 soft-shelled, and two
        ' chick rings (one typed with a space). The form is left open for the callers.
        NovaReproducao(form, "1", Date.Today.AddDays(-13), "Data_nascimentoMaskedTextBox", Date.Today.ToString("dd/MM/yyyy"),
                       "Qtde_totovosTextBox", "4", "Qtde_cascamoleTextBox", "1", "Filhote_anilha1TextBox", "fi 1", "Filhote_anilha2TextBox", "FI2")
        Return form
    End Function

    Private Sub Reproducao()
        Dim form As Form = Ninhada()
        ' Record 2 carries only its first-egg date, 18 days ago.
        NovaReproducao(form, "2", Date.Today.AddDays(-18))
        Fecha(form)
        form = Abre("ReToolStripMenuItem", "reproducao")
        ImprimeLinhas("ninhada", form, "n_registro", "rep_anilha_pai", "rep_anilha_mae", "data_pri_ovo", "data_nascimento", "qtde_totovos", "qtde_cascamole", "filhote_anilha1")
    End Sub

    Private Sub OvosImpossiveis()
        Casal()
        Dim form As Form = Abre("ReToolStripMenuItem", "reproducao")
        ' Soft-shelled 2 plus broken 1 makes 3 lost eggs against a total of 2.
        NovaReproducao(form, "1", Date.Today, "Qtde_totovosTextBox", "2", "Qtde_cascamoleTextBox", "2", "Qtde_quebradosTextBox", "1")
        Fecha(form)
        ' A total over six typed last: Gravar is clicked while its box still has the focus.
        form = Abre("ReToolStripMenuItem", "reproducao")
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "N_registroTextBox", "2")
        Digita(form, "Rep_anilha_paiComboBox", "AB123")
        Digita(form, "Rep_anilha_maeComboBox", "CD456")
        ' Nothing is typed after this box, so only Gravar's own check can catch the 7.
        Digita(form, "Qtde_totovosTextBox", "7")
        Clica(form, "ReproducaoBindingNavigatorSaveItem")
        Fecha(form)
        form = Abre("ReToolStripMenuItem", "reproducao")
        ImprimeLinhas("ninhada", form, "n_registro")
    End Sub

    Private Sub Filhotes()
        Dim form As Form = Ninhada()
        ' The clutch shown is record 1, just saved with rings FI1 and FI2.
        Clica(form, "bt_inclfilh")
        Fecha(form)
        form = Abre("PássarosToolStripMenuItem", "passaros")
        ImprimeLinhas("passaro", form, "anilha", "nome", "sexo", "dt_nascimento", "pai_anilha", "mae_nome")
        ' The mother no longer in the plantel.
        Relatorios.Sql("DELETE FROM plantel WHERE anilha = 'CD456'")
        ' The reopened form's inclusion now runs without the mother in the plantel, which is where
        ' the parent-not-found message comes from.
        Clica(Abre("ReToolStripMenuItem", "reproducao"), "bt_inclfilh")
    End Sub

    Private Sub Totais()
        Fecha(Ninhada())
        Dim form As Form = Abre("PássarosToolStripMenuItem", "passaros")
        ' GH1 is ceded to Pedro, and GH2 leaves through the Fuga reason.
        NovoPassaro(form, "GH1", "Cedido", "M", "Cedido_nomeTextBox", "Pedro")
        NovoPassaro(form, "GH2", "Fugiu", "F", "Saida_motivoComboBox", "Fuga")
        Fecha(form)
        form = Abre("ReToolStripMenuItem", "reproducao")
        ' Chicks are included only after GH1 and GH2 exist, so the totals must tell all four kinds
        ' of bird apart.
        Clica(form, "bt_inclfilh")
        Fecha(form)
        ' Each Menu button raises one "Totais" message box, printed in this order.
        For Each botao As String In {"bt_totaldoplantel", "bt_totaladquirido", "bt_totalcedidos", "bt_totalObitos"}
            CType(Caixa(Menu, botao), Button).PerformClick()
            Application.DoEvents()
        Next
    End Sub

    Private Sub Alerta()
        Casal()
        Dim form As Form = Abre("ReToolStripMenuItem", "reproducao")
        ' Five clutches of different ages. Record 5 has the same first-egg date as record 1 but a
        ' nest-leaving date of today, so that date alone must keep it out of both lists.
        NovaReproducao(form, "1", Date.Today.AddDays(-13))
        NovaReproducao(form, "2", Date.Today.AddDays(-18))
        NovaReproducao(form, "3", Date.Today.AddDays(-5))
        NovaReproducao(form, "4", Date.Today.AddDays(-30))
        NovaReproducao(form, "5", Date.Today.AddDays(-13), "Data_saida_ninhoMaskedTextBox", Date.Today.ToString("dd/MM/yyyy"))
        Fecha(form)
        For Each previsao As String In {"Previsão de hoje", "Previsão geral"}
            ' The forecast is set as the combo's Text before the button reads it.
            Caixa(Menu, "Alerta_ComboBox").Text = previsao
            CType(Caixa(Menu, "Alerta_Button"), Button).PerformClick()
            For Each item As ListViewItem In CType(Caixa(Menu, "Alerta_View"), ListView).Items
                ' A ListView item's first subitem is its own text, already printed as the key, so
                ' it is skipped.
                Console.WriteLine(previsao & "." & item.Text & "=" & String.Join("/", item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Select(Function(s) s.Text)))
            Next
        Next
    End Sub

    ''' <summary>
    ''' A clutch typed with its 2nd mating and later dates left blank; then, with the mating time moved to
    ''' another day, the clutch, a bird's Valor pago and a sale's Valor total read back and saved unedited.
    ''' </summary>
    Private Sub Formatos()
        Dim form As Form = Abre("PássarosToolStripMenuItem", "passaros")
        NovoPassaro(form, "AB123", "Tiziu", "M")
        NovoPassaro(form, "CD456", "Fofa", "F", "Adquirido_valorTextBox", "850")
        Fecha(form)
        NovaVenda(Abre("CadastroDeVendasnfsToolStripMenuItem", "vendas"), "NF001", "Comprador Um")
        form = Abre("ReToolStripMenuItem", "reproducao")
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "N_registroTextBox", "1")
        Digita(form, "Rep_anilha_paiComboBox", "AB123")
        Digita(form, "Rep_anilha_maeComboBox", "CD456")
        ' Typed key by key so the masked box's own handling of each digit is used, unlike Digita,
        ' which sets Text whole.
        Tecla(form, "Gala_data1MaskedTextBox", "15122026")
        Digita(form, "Gala_hora1MaskedTextBox", "07:30")
        ' The second mating date is left blank, to be saved as NULL.
        Digita(form, "Gala_data2MaskedTextBox", "")
        Digita(form, "Qtde_totovosTextBox", "4")
        ' Records which control holds the focus once the total has been typed.
        Console.WriteLine("saiu=" & form.ActiveControl.Name)
        Digita(form, "ObsTextBox", "Casal calmo")
        Clica(form, "ReproducaoBindingNavigatorSaveItem")
        ' The next record's date, typed after the save in the box typed before it.
        Clica(form, "BindingNavigatorAddNewItem")
        Digita(form, "N_registroTextBox", "2")
        Digita(form, "Rep_anilha_paiComboBox", "AB123")
        Digita(form, "Rep_anilha_maeComboBox", "CD456")
        Tecla(form, "Gala_data1MaskedTextBox", "16122026")
        ' Moves focus off the date box before Gravar, so record 2's date is taken.
        Digita(form, "ObsTextBox", "")
        Clica(form, "ReproducaoBindingNavigatorSaveItem")
        Fecha(form)
        ' The fields are joined with "|", and NULL ones print as "nulo" through ifnull.
        Console.WriteLine("gravado=" & CStr(Relatorios.Sql("SELECT gala_data1 || '|' || gala_hora1 || '|' || ifnull(gala_data2, 'nulo') || '|' || ifnull(gala_hora2, 'nulo') || '|' || ifnull(data_sep_pais, 'nulo') || '|' || qtde_totovos || '|' || obs FROM reproducao WHERE n_registro = 1")))
        Console.WriteLine("segundo=" & CStr(Relatorios.Sql("SELECT ifnull(gala_data1, 'nulo') FROM reproducao WHERE n_registro = 2")))
        ' Moves the stored mating time to another day, so the rereads below show whether the form
        ' keeps only the time or the whole value.
        Relatorios.Sql("UPDATE reproducao SET gala_hora1 = '2020-01-05 07:30:00'")
        ' Each triple names a menu item, a form, a box to print and its save button. The last
        ' record is shown, read and saved unedited.
        For Each releitura As String() In {New String() {"ReToolStripMenuItem", "reproducao", "Gala_hora1MaskedTextBox", "ReproducaoBindingNavigatorSaveItem"},
                                           New String() {"PássarosToolStripMenuItem", "passaros", "Adquirido_valorTextBox", "PlantelBindingNavigatorSaveItem"},
                                           New String() {"CadastroDeVendasnfsToolStripMenuItem", "vendas", "ValortotalTextBox", "NfBindingNavigatorSaveItem"}}
            form = Abre(releitura(0), releitura(1))
            Clica(form, "BindingNavigatorMoveLastItem")
            Console.WriteLine(releitura(2) & "=" & Caixa(form, releitura(2)).Text)
            Clica(form, releitura(3))
            Fecha(form)
        Next
        ' The three stored values after those unedited saves.
        Console.WriteLine("regravado=" & CStr(Relatorios.Sql("SELECT (SELECT gala_hora1 FROM reproducao) || '|' || (SELECT adquirido_valor FROM plantel WHERE anilha = 'CD456') || '|' || (SELECT valortotal FROM nf)")))
    End Sub

    ' ---- The grid forms ----

    Private Function Grade(ByVal form As Form) As DataGridView
        ' The first grid directly on the form.
        Return form.Controls.OfType(Of DataGridView).First
    End Function

    ''' <summary>Two rows typed after Novo (the first into the empty table), then the second deleted.</summary>
    Private Sub GravaNaGrade(ByVal item As String, ByVal nome As String, ByVal salvar As String, ByVal colunas() As String, ByVal linha1() As String, ByVal linha2() As String)
        Dim form As Form = Abre(item, nome)
        For Each linha As String() In {linha1, linha2}
            Clica(form, "BindingNavigatorAddNewItem")
            ' Rows.Count - 2 is the row Novo added above the new-entry line, typed cell by cell.
            DigitaLinha(Grade(form), Grade(form).Rows.Count - 2, linha)
            Clica(form, salvar)
        Next
        Fecha(form)
        form = Abre(item, nome)
        ImprimeLinhas(nome, form, colunas)
        ' The grid's row count includes its new-entry line.
        Console.WriteLine(nome & ".gradelinhas=" & Grade(form).Rows.Count)
        ' Selects the second saved row for deletion.
        Grade(form).CurrentCell = Grade(form).Rows(1).Cells(0)
        Clica(form, "BindingNavigatorDeleteItem")
        Fecha(form)
        form = Abre(item, nome)
        ImprimeLinhas("depois", form, colunas)
        ' A new row typed in its second column only, left for the first row and deleted.
        If Grade(form).ColumnCount > 1 Then
            Clica(form, "BindingNavigatorAddNewItem")
            ' The partial row's index is taken before moving away, since leaving it may change the
            ' grid's rows.
            Dim novaLinha As Integer = Grade(form).Rows.Count - 2
            DigitaLinha(Grade(form), novaLinha, Nothing, "Só a segunda coluna")
            Grade(form).CurrentCell = Grade(form).Rows(0).Cells(1)
            Grade(form).CurrentCell = Grade(form).Rows(novaLinha).Cells(1)
            Clica(form, "BindingNavigatorDeleteItem")
            ' Whether the form is still open after the partial row is deleted.
            Console.WriteLine("parcial.aberto=" & (Application.OpenForms(nome) IsNot Nothing).ToString)
        End If
    End Sub

    Private Sub Cantos()
        ' One column only, so the partial-row step is skipped for cantos.
        GravaNaGrade("CantosToolStripMenuItem", "cantos", "CantosBindingNavigatorSaveItem", {"cantos"}, {"Canto um"}, {"Canto dois"})
    End Sub

    Private Sub Subespecies()
        GravaNaGrade("SubEspéciesToolStripMenuItem", "subespecies", "SubespeciesBindingNavigatorSaveItem",
                     {"nome_cientifico", "nome_comum"}, {"Sporophila angolensis", "Curió"}, {"Sporophila maximiliani", "Bicudo"})
    End Sub

    Private Sub Caracteristicas()
        GravaNaGrade("CaracterísticasToolStripMenuItem", "caracteristicas", "CaracteristicasBindingNavigatorSaveItem",
                     {"sigla", "descricao"}, {"MB", "Muito bom"}, {"BO", "Bom"})
    End Sub

    Private Sub Despesas()
        ' Cells in order: date, description, Entrada/Saida from the combo, and value.
        GravaNaGrade("DespesasToolStripMenuItem", "despesas", "DespesasBindingNavigatorSaveItem",
                     {"descricao", "tipo", "valor"}, {"10/12/2026", "Venda de filhote", "Entrada", "150,00"}, {"12/12/2026", "Ração", "Saida", "200,00"})
        Dim form As Form = Abre("DespesasToolStripMenuItem", "despesas")
        Clica(form, "BindingNavigatorAddNewItem")
        ' Puts back the 200 expense that GravaNaGrade deleted, so the totals include it.
        DigitaLinha(Grade(form), Grade(form).Rows.Count - 2, "12/12/2026", "Ração", "Saida", "200,00")
        Clica(form, "DespesasBindingNavigatorSaveItem")
        ' Clicked before the total labels and row colours are read.
        CType(Caixa(form, "Button_atualiza"), Button).PerformClick()
        For Each rotulo As String In {"lb_totalE", "lb_totalS", "lb_total"}
            Console.WriteLine(rotulo & "=" & Caixa(form, rotulo).Text)
        Next
        For Each linha As DataGridViewRow In Grade(form).Rows
            ' The new-entry line is skipped, since its cells hold no value.
            If Not linha.IsNewRow Then Console.WriteLine("cor." & linha.Cells(1).Value.ToString & "=" & linha.DefaultCellStyle.BackColor.Name)
        Next
        ' Start and end of the period, asked for in that order by Button_dts.
        Respostas.Enqueue("01/12/2026")
        Respostas.Enqueue("11/12/2026")
        CType(Caixa(form, "Button_dts"), Button).PerformClick()
        ' A second expense of that day and description, of another value: deleting one keeps the other.
        Fecha(form)
        form = Abre("DespesasToolStripMenuItem", "despesas")
        Clica(form, "BindingNavigatorAddNewItem")
        DigitaLinha(Grade(form), Grade(form).Rows.Count - 2, "12/12/2026", "Ração", "Saida", "50,00")
        Clica(form, "DespesasBindingNavigatorSaveItem")
        ' Picks the 200 row by its value cell, not the 50 one just added with the same date and
        ' description.
        Grade(form).CurrentCell = Grade(form).Rows.Cast(Of DataGridViewRow).First(Function(l) CDec(l.Cells(3).Value) = 200).Cells(0)
        Clica(form, "BindingNavigatorDeleteItem")
        Fecha(form)
        ImprimeLinhas("restantes", Abre("DespesasToolStripMenuItem", "despesas"), "descricao", "valor")
    End Sub

    ' ---- Outro criatório ----

    Private Sub NovoDeFora(ByVal form As Form, ByVal ParamArray linha() As String)
        Clica(form, "BindingNavigatorAddNewItem")
        ' The row Novo added, above the grid's new-entry line.
        DigitaLinha(Grade(form), Grade(form).Rows.Count - 2, linha)
        Clica(form, "OutrocriatorioBindingNavigatorSaveItem")
    End Sub

    Private Sub OutroCriatorio()
        Dim form As Form = Abre("PássarosPaisDeoutroCriatórioToolStripMenuItem", "outrocriatorio")
        ' A ring typed in lower case with a space, to be stored normalized.
        NovoDeFora(form, "xy 1", "Pai de fora", "M")
        NovoDeFora(form, "ZZ9", "Mãe de fora", "F")
        Fecha(form)
        form = Abre("PássarosPaisDeoutroCriatórioToolStripMenuItem", "outrocriatorio")
        ImprimeLinhas("fora", form, "anilha", "nome", "sexo")
    End Sub

    Private Sub AnilhaDoPlantel()
        Casal()
        Dim form As Form = Abre("PássarosPaisDeoutroCriatórioToolStripMenuItem", "outrocriatorio")
        ' The plantel's AB123 typed in lower case, to be refused.
        NovoDeFora(form, "ab123", "Já é meu", "M")
        Fecha(form)
        form = Abre("PássarosPaisDeoutroCriatórioToolStripMenuItem", "outrocriatorio")
        ImprimeLinhas("fora", form, "anilha")
    End Sub

    ' ---- Sobre ----

    Private Sub Sobre()
        ' Sobre sits on the main strip itself, not under Cadastro, so Abre cannot open it.
        CType(Menu.MainMenuStrip.Items("SobreToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Application.DoEvents()
        Dim form As Form = Application.OpenForms("sobre")
        Console.WriteLine("instalacao=" & Caixa(form, "Label_dtinstalacao").Text)
        Console.WriteLine("numero=" & Caixa(form, "Label_ni").Text)
        ' The wrong registry number for the input box that bt_registrar opens.
        Respostas.Enqueue("000000")
        CType(Caixa(form, "bt_registrar"), Button).PerformClick()
        Application.DoEvents()
    End Sub

End Module
