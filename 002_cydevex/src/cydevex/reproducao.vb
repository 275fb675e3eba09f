Imports System.Data.OleDb
Namespace CYDEVEX
''' <summary>
''' Breeding record screen bound to the reproducao table and keyed by n_registro. Each box is
''' checked when it is left and again on Save. The chick button copies the bands into plantel, with
''' the parents taken from the current record.
''' </summary>
Public Class reproducao
    ''' <summary>
    ''' The delete handler and the parent check each assign a new Jet connection to the bdccp.mdb
    ''' file beside the executable before using this field, so no connection is carried over from
    ''' one call to the next.
    ''' </summary>
    Dim MyConnection As OleDb.OleDbConnection
    ''' <summary>
    ''' Reader shared by the parent check and the chick inclusion. Each use assigns it from
    ''' ExecuteReader and closes it before its connection closes or runs another command, since an
    ''' OleDb connection cannot run a second command while a reader on it is open.
    ''' </summary>
    Dim Leitor As OleDbDataReader
    Dim varNumMax As Integer
    ''' <summary>
    ''' Add mode flag: 1 after the add button, and 0 when the form loads and again on Save once the
    ''' current row is committed. Only the number box's Leave handler reads it, to decide whether to
    ''' search for a duplicate number.
    ''' </summary>
    Dim varPsqDupl As Integer
    ''' <summary>
    ''' Shows the default instance of the sobre form; bt_menu later closes that same instance.
    ''' </summary>
    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    ''' <summary>
    ''' Runs before the form is first shown, so the bound boxes open on the current reproducao row
    ''' with both parent lists already filled.
    ''' </summary>
    Private Sub reproducao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both tables load into the one DataSet. plantel also feeds the two parent lists, filtered
        ' on sexo 'm' or 'f' with empty cedido_nome and saida_motivo.
        Me.PlantelTableAdapter.Fill(Me.bdccpDataSet.plantel)
        Me.ReproducaoTableAdapter.Fill(Me.bdccpDataSet.reproducao)
        ' The form opens outside add mode, so no duplicate test runs until the add button is used.
        varPsqDupl = 0
    End Sub
    ''' <summary>
    ''' Save stops at the first failed check, in this order: father band, mother band, record
    ''' number, egg counts, then the Leave check of the box being edited. Only when all pass does it
    ''' unbind the empty date and time boxes, write the DataSet and rebind those boxes.
    ''' </summary>
    Private Sub ReproducaoBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReproducaoBindingNavigatorSaveItem.Click
        ' The add mode flag is cleared only once the row is committed below. A refused save keeps
        ' the duplicate test on for this record, and the toolbar is restored only after a
        ' successful write.
        Dim gravou As Boolean = False
        ' Only text that is exactly empty is refused here; the chick button, by contrast, removes
        ' spaces before its own emptiness test.
        If Rep_anilha_paiComboBox.Text = "" Then
            ' Each refusal shows a message, puts focus on the box at fault and falls through to
            ' the end, where gravou is still False, so nothing is written and the toolbar stays as
            ' it is.
            MessageBox.Show("Você precisa informar o número da Anilha do PAI", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Rep_anilha_paiComboBox.Focus()
        ElseIf Rep_anilha_maeComboBox.Text = "" Then
            MessageBox.Show("Você precisa informar o número da Anilha da MÃE", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Rep_anilha_maeComboBox.Focus()
        ElseIf N_registroTextBox.Text = "" Then
            ' Blank text stops the save here; any other non-numeric text is left to the number
            ' box's Leave check, which the focus move below reaches.
            MessageBox.Show("Você precisa informar o número para controle de reprodução", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            N_registroTextBox.Focus()
        ElseIf Val(Qtde_cascamoleTextBox.Text) + Val(Qtde_quebradosTextBox.Text) + Val(Qtde_inferteisTextBox.Text) > Val(Qtde_totovosTextBox.Text) Then
            MessageBox.Show("Quantidade de Ovos incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Focus goes to the soft-shell box whichever of the three counts is too high, since
            ' the test only sees their sum.
            Qtde_cascamoleTextBox.Focus()
        Else
            ' Moving focus first makes the box being edited fire its Leave check before the row is
            ' written. A failed check keeps focus in that box and the save stops.
            N_registroTextBox.Focus()
            If Not N_registroTextBox.Focused Then Exit Sub
            'se a data é vazio, então, eu desvinculo o controle para não gravar nada na tabela
            If Gala_data1MaskedTextBox.Text = "  /  /" Then
                ' With the box still bound, Validate would push the bare mask text into the row.
                ' Clearing the binding first means this column is not written from the box at all,
                ' so it keeps whatever the row already holds.
                Gala_data1MaskedTextBox.DataBindings.Clear()
                ' This default applies only to bindings later added without a mode of their own;
                ' the rebinding further down passes OnValidation explicitly.
                Gala_data1MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            ' Each date box is tested and unbound on its own, so filled boxes stay bound and are
            ' written normally.
            If Gala_data2MaskedTextBox.Text = "  /  /" Then
                Gala_data2MaskedTextBox.DataBindings.Clear()
                Gala_data2MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Gala_data3MaskedTextBox.Text = "  /  /" Then
                Gala_data3MaskedTextBox.DataBindings.Clear()
                Gala_data3MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Gala_data4MaskedTextBox.Text = "  /  /" Then
                Gala_data4MaskedTextBox.DataBindings.Clear()
                Gala_data4MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            ' An untouched time box reads "  :" and is handled the same way.
            If Gala_hora1MaskedTextBox.Text = "  :" Then
                Gala_hora1MaskedTextBox.DataBindings.Clear()
                Gala_hora1MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Gala_hora2MaskedTextBox.Text = "  :" Then
                Gala_hora2MaskedTextBox.DataBindings.Clear()
                Gala_hora2MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Gala_hora3MaskedTextBox.Text = "  :" Then
                Gala_hora3MaskedTextBox.DataBindings.Clear()
                Gala_hora3MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Gala_hora4MaskedTextBox.Text = "  :" Then
                Gala_hora4MaskedTextBox.DataBindings.Clear()
                Gala_hora4MaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            ' The same unbinding covers data_pri_ovo, data_nascimento, data_saida_ninho and
            ' data_sep_pais.
            If Data_pri_ovoMaskedTextBox.Text = "  /  /" Then
                Data_pri_ovoMaskedTextBox.DataBindings.Clear()
                Data_pri_ovoMaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Data_nascimentoMaskedTextBox.Text = "  /  /" Then
                Data_nascimentoMaskedTextBox.DataBindings.Clear()
                Data_nascimentoMaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Data_saida_ninhoMaskedTextBox.Text = "  /  /" Then
                Data_saida_ninhoMaskedTextBox.DataBindings.Clear()
                Data_saida_ninhoMaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If
            If Data_sep_paisMaskedTextBox.Text = "  /  /" Then
                Data_sep_paisMaskedTextBox.DataBindings.Clear()
                Data_sep_paisMaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never
            End If

            Try
                ' Validate pushes the still-bound controls into the current row and EndEdit
                ' commits it. UpdateAll then writes the reproducao and plantel changes in insert,
                ' update, delete order. Any exception shows a message with its cause and leaves the
                ' toolbar as it is.
                Me.Validate()
                Me.ReproducaoBindingSource.EndEdit()
                varPsqDupl = 0
                Me.TableAdapterManager.UpdateAll(Me.bdccpDataSet)
                ' gravou becomes True only when UpdateAll returns without throwing, and it alone
                ' decides, after the rebinding, whether the toolbar is shown again.
                gravou = True
                MessageBox.Show("Gravado com Sucesso", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MsgBox("A gravação falhou" & vbCrLf & ex.Message)
            End Try

            'Libera novamente caso o usuario faça alguma alteração
            If Gala_data1MaskedTextBox.Text = "  /  /" Then
                ' The rebinding runs whether the write succeeded or not, and only for boxes still
                ' showing the empty mask, which are the ones unbound above. Each gets a binding to
                ' the same column with formatting on, OnValidation updates, its own empty mask
                ' text as the null value and the dd/MM/yyyy format, so a null column shows as the
                ' empty mask.
                Gala_data1MaskedTextBox.DataBindings.Clear()
                Gala_data1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data1", True, DataSourceUpdateMode.OnValidation, Gala_data1MaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            If Gala_data2MaskedTextBox.Text = "  /  /" Then
                Gala_data2MaskedTextBox.DataBindings.Clear()
                Gala_data2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data2", True, DataSourceUpdateMode.OnValidation, Gala_data2MaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            If Gala_data3MaskedTextBox.Text = "  /  /" Then
                Gala_data3MaskedTextBox.DataBindings.Clear()
                Gala_data3MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data3", True, DataSourceUpdateMode.OnValidation, Gala_data3MaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            If Gala_data4MaskedTextBox.Text = "  /  /" Then
                Gala_data4MaskedTextBox.DataBindings.Clear()
                Gala_data4MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data4", True, DataSourceUpdateMode.OnValidation, Gala_data4MaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            ' The time boxes rebind the same way with the 24-hour HH:mm format, so an afternoon
            ' time such as 14:30 is shown as typed rather than as 02:30.
            If Gala_hora1MaskedTextBox.Text = "  :" Then
                Gala_hora1MaskedTextBox.DataBindings.Clear()
                Gala_hora1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora1", True, DataSourceUpdateMode.OnValidation, Gala_hora1MaskedTextBox.Text, "HH:mm"))
            End If
            If Gala_hora2MaskedTextBox.Text = "  :" Then
                Gala_hora2MaskedTextBox.DataBindings.Clear()
                Gala_hora2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora2", True, DataSourceUpdateMode.OnValidation, Gala_hora2MaskedTextBox.Text, "HH:mm"))
            End If
            If Gala_hora3MaskedTextBox.Text = "  :" Then
                Gala_hora3MaskedTextBox.DataBindings.Clear()
                Gala_hora3MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora3", True, DataSourceUpdateMode.OnValidation, Gala_hora3MaskedTextBox.Text, "HH:mm"))
            End If
            If Gala_hora4MaskedTextBox.Text = "  :" Then
                Gala_hora4MaskedTextBox.DataBindings.Clear()
                Gala_hora4MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora4", True, DataSourceUpdateMode.OnValidation, Gala_hora4MaskedTextBox.Text, "HH:mm"))
            End If
            ' The last four date boxes rebind to their own columns with the same dd/MM/yyyy format
            ' as the mating dates.
            If Data_pri_ovoMaskedTextBox.Text = "  /  /" Then
                Data_pri_ovoMaskedTextBox.DataBindings.Clear()
                Data_pri_ovoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_pri_ovo", True, DataSourceUpdateMode.OnValidation, Data_pri_ovoMaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            If Data_nascimentoMaskedTextBox.Text = "  /  /" Then
                Data_nascimentoMaskedTextBox.DataBindings.Clear()
                Data_nascimentoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_nascimento", True, DataSourceUpdateMode.OnValidation, Data_nascimentoMaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            If Data_saida_ninhoMaskedTextBox.Text = "  /  /" Then
                Data_saida_ninhoMaskedTextBox.DataBindings.Clear()
                Data_saida_ninhoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_saida_ninho", True, DataSourceUpdateMode.OnValidation, Data_saida_ninhoMaskedTextBox.Text, "dd/MM/yyyy"))
            End If
            If Data_sep_paisMaskedTextBox.Text = "  /  /" Then
                Data_sep_paisMaskedTextBox.DataBindings.Clear()
                Data_sep_paisMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_sep_pais", True, DataSourceUpdateMode.OnValidation, Data_sep_paisMaskedTextBox.Text, "dd/MM/yyyy"))
            End If
        End If
        If Not gravou Then Exit Sub
        'liga os botões de operação que estavam desligados
        BindingNavigatorMoveFirstItem.Visible = True
        BindingNavigatorMovePreviousItem.Visible = True
        BindingNavigatorPositionItem.Visible = True
        BindingNavigatorCountItem.Visible = True
        BindingNavigatorMoveNextItem.Visible = True
        BindingNavigatorMoveLastItem.Visible = True
        BindingNavigatorAddNewItem.Visible = True
        BindingNavigatorDeleteItem.Visible = True
        BindingNavigatorSeparator1.Visible = True
        BindingNavigatorSeparator2.Visible = True
        ToolStripPrint.Visible = True
        ' The chick button returns with the navigation items, so chicks can be included only
        ' outside add mode, on a record that was loaded or that Save has written.
        bt_inclfilh.Visible = True
    End Sub
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' A value of 1 marks add mode; only then does leaving the number box test for a duplicate
        ' n_registro. Navigation, delete, print and chick inclusion stay hidden until Save, the
        ' only place that shows them again.
        varPsqDupl = 1
        ' Moving focus to the number box puts the user on the field that is tested for duplicates,
        ' and also fires the Leave check of whichever box held focus before.
        N_registroTextBox.Focus()
        ' Discards any uncommitted edits on whatever row is current at this point.
        Me.ReproducaoBindingSource.CurrencyManager.CancelCurrentEdit()
        BindingNavigatorMoveFirstItem.Visible = False
        BindingNavigatorMovePreviousItem.Visible = False
        BindingNavigatorPositionItem.Visible = False
        BindingNavigatorCountItem.Visible = False
        BindingNavigatorMoveNextItem.Visible = False
        BindingNavigatorMoveLastItem.Visible = False
        BindingNavigatorAddNewItem.Visible = False
        BindingNavigatorDeleteItem.Visible = False
        BindingNavigatorSeparator1.Visible = False
        BindingNavigatorSeparator2.Visible = False
        ToolStripPrint.Visible = False
        bt_inclfilh.Visible = False
    End Sub
    ''' <summary>
    ''' Asks for confirmation first; on Yes it deletes by the number shown in the box, and on No it
    ''' closes this form.
    ''' </summary>
    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        'cancela qualquer edição anterior
        Me.ReproducaoBindingSource.CurrencyManager.CancelCurrentEdit()
        Dim resp As DialogResult
        ' Button2 preselects No, so pressing Enter on the question does not delete.
        resp = MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        Dim sentenca As String
        If resp = DialogResult.Yes Then
            Try
                ' The delete goes straight to the .mdb file beside the executable and removes
                ' every row with the number in the box. The DataSet is not refilled here.
                MyConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                ' Jet SQL accepts the asterisk in a DELETE statement.
                sentenca = "delete * from reproducao where n_registro=?"
                MyConnection.Open()
                Dim comando As New OleDb.OleDbCommand(sentenca, MyConnection)
                ' OleDb binds parameters by position, not by name, so this value fills the single
                ' '?'.
                comando.Parameters.AddWithValue("?", N_registroTextBox.Text)
                comando.ExecuteNonQuery()
                ' The message appears once the command completes, whatever number of rows it
                ' removed, zero included.
                MessageBox.Show("Registro excluído com sucesso!!!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Close runs only on success; when anything above throws, the Dispose in the
                ' Finally block releases the connection instead, since Dispose also closes it.
                MyConnection.Close()
                comando.Dispose()
            Catch err As Exception
                ' Any failure in opening the file or running the delete shows only the exception's
                ' own text.
                MessageBox.Show(err.Message)
            Finally
                If MyConnection IsNot Nothing Then MyConnection.Dispose()
            End Try
        Else
            Me.Close()
        End If
    End Sub
    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        ' Landscape is set on every print, on the printer settings loaded from the form's
        ' resources.
        PrintForm.PrinterSettings.DefaultPageSettings.Landscape = True
        ' PrintForm prints an image of this form as currently shown, with whatever record is on
        ' screen.
        PrintForm.Print()
    End Sub
    ''' <summary>
    ''' Validates the record number each time focus leaves its box: non-numeric text always, a
    ''' repeated number only in add mode. It warns and sends focus back but never clears or changes
    ''' the text.
    ''' </summary>
    Private Sub Num_N_registro_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles N_registroTextBox.Leave
        Dim posicao As Integer
        ' Blank text is not numeric, so leaving the box empty always shows this message.
        If Not IsNumeric(N_registroTextBox.Text) Then
            MessageBox.Show("Número para controle de reprodução incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Calling Focus from inside Leave returns the cursor to this box, so the user is held
            ' here until the text is numeric; the date, time and egg-count checks below work the
            ' same way.
            N_registroTextBox.Focus()
        Else
            'verifica se o registro já existe, caso esteja me inserindo um novo
            If varPsqDupl = 1 Then
                'faz a pesquisa exata para ver se já existe
                posicao = ReproducaoBindingSource.Find("n_registro", N_registroTextBox.Text)
                ' Find looks only in the rows held by the form's DataSet, not in the database
                ' file, and returns -1 when no row has that number. Example: with records 10 and
                ' 12 loaded, leaving the box with 12 in add mode warns, while 11 passes.
                If posicao <> -1 Then
                    MessageBox.Show("O número para controle de reprodução já esta cadastrada", "Duplicidade")
                    N_registroTextBox.Focus()
                    Exit Sub
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Looks up each chosen parent's own parents in plantel and warns when the pair share a father
    ''' or a mother. It only warns: nothing is cleared, focus moves on and Save is not affected.
    ''' </summary>
    Private Sub Rep_anilha_maeComboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rep_anilha_maeComboBox.Leave
        Dim maeDoPai, paiDoPai As String

        Dim maeDaMae, paiDaMae As String
        ' Runs only when both parents are filled. It runs again each time the mother box is left;
        ' changing the father afterwards does not trigger it.
        If Rep_anilha_paiComboBox.Text <> "" And Rep_anilha_maeComboBox.Text <> "" Then
            Dim SelectOleDB As String
            ' A new connection is built on each call and used for both lookups, opened and closed
            ' around each reader.
            MyConnection = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
            SelectOleDB = "SELECT pai_anilha, mae_anilha FROM plantel WHERE anilha = ?"
            Dim SelectOleDB1 As String
            ' Same query text as the first; only its parameter, the mother's band, differs.
            SelectOleDB1 = "SELECT pai_anilha, mae_anilha FROM plantel WHERE anilha = ?"
            Dim comando As New OleDb.OleDbCommand(SelectOleDB, MyConnection)
            ' The father's band goes in exactly as shown in the combo box, with no trimming or
            ' case change.
            comando.Parameters.AddWithValue("?", Rep_anilha_paiComboBox.Text)
            MyConnection.Open()
            Leitor = comando.ExecuteReader
            Do While Leitor.Read
                ' Column 0 is pai_anilha and column 1 is mae_anilha, so this variable holds the
                ' father's father and the next one holds the father's mother. If several rows
                ' match, the last row read wins. If none match, both stay Nothing, which compares
                ' equal to "".
                paiDoPai = Leitor.Item(0).ToString
                maeDoPai = Leitor.Item(1).ToString
            Loop
            ' The first reader and the connection are both closed before the second command opens
            ' the connection again.
            Leitor.Close()
            MyConnection.Close()
            Dim comando1 As New OleDb.OleDbCommand(SelectOleDB1, MyConnection)
            ' The mother's band feeds the same query, so column 0 now gives her father and column
            ' 1 her mother.
            comando1.Parameters.AddWithValue("?", Rep_anilha_maeComboBox.Text)
            MyConnection.Open()
            Leitor = comando1.ExecuteReader
            Do While Leitor.Read
                paiDaMae = Leitor.Item(0).ToString
                maeDaMae = Leitor.Item(1).ToString
            Loop

            Leitor.Close()
            MyConnection.Close()
            ' Column 0 of both lookups is pai_anilha, so this test flags a shared father. Equal
            ' values with at least one of them non-empty means both hold the same band, so two
            ' unknown fathers never count as a match.
            If paiDoPai = paiDaMae And (paiDoPai <> "" Or paiDaMae <> "") Then
                ' Example: if the father's row and the mother's row both have pai_anilha A1, this
                ' warning shows; A1 against B2, or blank against blank, shows nothing.
                MessageBox.Show("O Casal possui o mesmo Pai", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The same test on column 1, mae_anilha, flags a shared mother.
            If maeDoPai = maeDaMae And (maeDoPai <> "" Or maeDaMae <> "") Then
                ' Both warnings can show on the same leave when the pair share both father and
                ' mother.
                MessageBox.Show("O Casal possui a mesma Mãe", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    Private Sub Gala_data1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_data1MaskedTextBox.Leave
        ' An empty mask is allowed; anything else must pass IsDate under the current culture.
        ' Focus is sent back to the box when it fails.
        If Not IsDate(Gala_data1MaskedTextBox.Text) And Gala_data1MaskedTextBox.Text <> "  /  /" Then
            ' A partly filled mask such as "12/  /" is refused too, because it is neither a full
            ' date nor the empty mask.
            MessageBox.Show("Data da 1ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_data1MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' The remaining date boxes repeat this check, each with its own box and message.
    ''' </summary>
    Private Sub Gala_data2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_data2MaskedTextBox.Leave
        If Not IsDate(Gala_data2MaskedTextBox.Text) And Gala_data2MaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data da 2ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_data2MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Gala_data3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_data3MaskedTextBox.Leave
        If Not IsDate(Gala_data3MaskedTextBox.Text) And Gala_data3MaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data da 3ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_data3MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Gala_data4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_data4MaskedTextBox.Leave
        If Not IsDate(Gala_data4MaskedTextBox.Text) And Gala_data4MaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data da 4ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_data4MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Gala_hora1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_hora1MaskedTextBox.Leave
        ' IsDate also accepts a time of day, so "14:30" passes and "25:00" is refused.
        If Not IsDate(Gala_hora1MaskedTextBox.Text) And Gala_hora1MaskedTextBox.Text <> "  :" Then
            MessageBox.Show("Hora da 1ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_hora1MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Gala_hora2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_hora2MaskedTextBox.Leave
        If Not IsDate(Gala_hora2MaskedTextBox.Text) And Gala_hora2MaskedTextBox.Text <> "  :" Then
            MessageBox.Show("Hora da 2ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_hora2MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Gala_hora3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_hora3MaskedTextBox.Leave
        If Not IsDate(Gala_hora3MaskedTextBox.Text) And Gala_hora3MaskedTextBox.Text <> "  :" Then
            MessageBox.Show("Hora da 3ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_hora3MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Gala_hora4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Gala_hora4MaskedTextBox.Leave
        If Not IsDate(Gala_hora4MaskedTextBox.Text) And Gala_hora4MaskedTextBox.Text <> "  :" Then
            MessageBox.Show("Hora da 4ª gala incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Gala_hora4MaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Data_priovo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Data_pri_ovoMaskedTextBox.Leave
        If Not IsDate(Data_pri_ovoMaskedTextBox.Text) And Data_pri_ovoMaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data Última Postura incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Data_pri_ovoMaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Data_nasci_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Data_nascimentoMaskedTextBox.Leave
        If Not IsDate(Data_nascimentoMaskedTextBox.Text) And Data_nascimentoMaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data do Nascimento incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Data_nascimentoMaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Data_saidaninho_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Data_saida_ninhoMaskedTextBox.Leave
        If Not IsDate(Data_saida_ninhoMaskedTextBox.Text) And Data_saida_ninhoMaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data da saída do ninho incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Data_saida_ninhoMaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub Data_seppais_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Data_sep_paisMaskedTextBox.Leave
        If Not IsDate(Data_sep_paisMaskedTextBox.Text) And Data_sep_paisMaskedTextBox.Text <> "  /  /" Then
            MessageBox.Show("Data da separação dos pais incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Data_sep_paisMaskedTextBox.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' An empty box is allowed here; Save later reads it as zero through Val.
    ''' </summary>
    Private Sub Qtde_totovos_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Qtde_totovosTextBox.Leave
        'Só valida se preencher
        If Qtde_totovosTextBox.Text <> "" Then
            If Not IsNumeric(Qtde_totovosTextBox.Text) Then
                MessageBox.Show("Total de Ovos incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Qtde_totovosTextBox.Focus()
                Exit Sub
            Else
                ' The text is compared with a number, so VB converts it first; the IsNumeric test
                ' above keeps that conversion from failing. Only the upper limit of six is
                ' checked, so "7" is refused.
                If Qtde_totovosTextBox.Text > 6 Then
                    MessageBox.Show("Total de Ovos incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Qtde_totovosTextBox.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each count is checked alone when its box is left; whether the three counts fit within the
    ''' total is checked only on Save.
    ''' </summary>
    Private Sub Qtde_cascamole_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Qtde_cascamoleTextBox.Leave
        'Só valida se preencher
        If Qtde_cascamoleTextBox.Text <> "" Then
            If Not IsNumeric(Qtde_cascamoleTextBox.Text) Then
                MessageBox.Show("Ovos com casca mole incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Qtde_cascamoleTextBox.Focus()
                Exit Sub
            Else
                ' Same upper limit of six as the total.
                If Qtde_cascamoleTextBox.Text > 6 Then
                    MessageBox.Show("Ovos com casca mole incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Qtde_cascamoleTextBox.Focus()
                    Exit Sub
                End If
            End If

        End If
    End Sub
    Private Sub Qtde_quebrados_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Qtde_quebradosTextBox.Leave
        'Só valida se preencher
        If Qtde_quebradosTextBox.Text <> "" Then
            If Not IsNumeric(Qtde_quebradosTextBox.Text) Then
                MessageBox.Show("Ovos quebrados incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Qtde_quebradosTextBox.Focus()
                Exit Sub
            Else
                ' Same upper limit of six as the total.
                If Qtde_quebradosTextBox.Text > 6 Then
                    MessageBox.Show("Ovos quebrados incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Qtde_quebradosTextBox.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub Qtde_inferteis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Qtde_inferteisTextBox.Leave
        'Só valida se preencher
        If Qtde_inferteisTextBox.Text <> "" Then
            If Not IsNumeric(Qtde_inferteisTextBox.Text) Then
                MessageBox.Show("Ovos inférteis incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Qtde_inferteisTextBox.Focus()
                Exit Sub
            Else
                ' Same upper limit of six as the total.
                If Qtde_inferteisTextBox.Text > 6 Then
                    MessageBox.Show("Ovos inférteis incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Qtde_inferteisTextBox.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub Filhote_anilha1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filhote_anilha1TextBox.Leave
        ' Normalizes the band before it is stored: " ab 12 " becomes "AB12". The chick button
        ' applies the same normalization before its lookups.
        Filhote_anilha1TextBox.Text = Filhote_anilha1TextBox.Text.Trim().Replace(" ", "").ToUpper()

        ' This only warns; the band is kept and focus moves on.
        If Data_nascimentoMaskedTextBox.Text = "  /  /" And Filhote_anilha1TextBox.Text <> "" Then
            MessageBox.Show("Informe Primeiro a Data Nascimento", "Informação", MessageBoxButtons.OK)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' The remaining five band boxes repeat the same normalization and birth-date warning, each on
    ''' its own box.
    ''' </summary>
    Private Sub Filhote_anilha2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filhote_anilha2TextBox.Leave
        Filhote_anilha2TextBox.Text = Filhote_anilha2TextBox.Text.Trim().Replace(" ", "").ToUpper()

        If Data_nascimentoMaskedTextBox.Text = "  /  /" And Filhote_anilha2TextBox.Text <> "" Then
            MessageBox.Show("Informe Primeiro a Data Nascimento", "Informação", MessageBoxButtons.OK)
            Exit Sub
        End If
    End Sub
    Private Sub Filhote_anilha3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filhote_anilha3TextBox.Leave
        Filhote_anilha3TextBox.Text = Filhote_anilha3TextBox.Text.Trim().Replace(" ", "").ToUpper()

        If Data_nascimentoMaskedTextBox.Text = "  /  /" And Filhote_anilha3TextBox.Text <> "" Then
            MessageBox.Show("Informe Primeiro a Data Nascimento", "Informação", MessageBoxButtons.OK)
            Exit Sub
        End If
    End Sub
    Private Sub Filhote_anilha4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filhote_anilha4TextBox.Leave
        Filhote_anilha4TextBox.Text = Filhote_anilha4TextBox.Text.Trim().Replace(" ", "").ToUpper()

        If Data_nascimentoMaskedTextBox.Text = "  /  /" And Filhote_anilha4TextBox.Text <> "" Then
            MessageBox.Show("Informe Primeiro a Data Nascimento", "Informação", MessageBoxButtons.OK)
            Exit Sub
        End If
    End Sub
    Private Sub Filhote_anilha5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filhote_anilha5TextBox.Leave
        Filhote_anilha5TextBox.Text = Filhote_anilha5TextBox.Text.Trim().Replace(" ", "").ToUpper()

        If Data_nascimentoMaskedTextBox.Text = "  /  /" And Filhote_anilha5TextBox.Text <> "" Then
            MessageBox.Show("Informe Primeiro a Data Nascimento", "Informação", MessageBoxButtons.OK)
            Exit Sub
        End If
    End Sub
    Private Sub Filhote_anilha6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filhote_anilha6TextBox.Leave
        Filhote_anilha6TextBox.Text = Filhote_anilha6TextBox.Text.Trim().Replace(" ", "").ToUpper()

        If Data_nascimentoMaskedTextBox.Text = "  /  /" And Filhote_anilha6TextBox.Text <> "" Then
            MessageBox.Show("Informe Primeiro a Data Nascimento", "Informação", MessageBoxButtons.OK)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Asks before quitting, using the application title from the assembly info as the caption.
    ''' </summary>
    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Ends the whole application, not just this form. Answering No leaves everything open.
            Application.Exit()
            Exit Sub
        End If
    End Sub
    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form and then the default instances of the other screens.
        Me.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        doencas.Close()
        cantos.Close()
        subespecies.Close()
        caracteristicas.Close()
        despesas.Close()
        vendas.Close()
        outrocriatorio.Close()
        ' sobre is the same default instance that the menu item above shows.
        sobre.Close()
    End Sub
    ''' <summary>
    ''' Adds up to six chicks to plantel from the band boxes. It checks that both parents, the birth
    ''' date and at least one band are filled, reads the two parents from plantel, then inserts a
    ''' row for each non-empty band that plantel does not already hold, and finally lists what was
    ''' inserted and what was skipped. It writes straight to the database file, not through the
    ''' form's DataSet.
    ''' </summary>
    Private Sub bt_inclfilh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_inclfilh.Click
        Dim Tfilhotes As String

        ' Pushes the box being edited into the current row without discarding pending edits, so
        ' the typed values are still in the boxes read below.
        Me.Validate()

        ' Joined only to test whether all six band boxes are blank.
        Tfilhotes = Filhote_anilha1TextBox.Text & Filhote_anilha2TextBox.Text & Filhote_anilha3TextBox.Text & Filhote_anilha4TextBox.Text & Filhote_anilha5TextBox.Text & Filhote_anilha6TextBox.Text

        ' Spaces are removed before this test, so a parent box holding only spaces counts as empty
        ' here, unlike on Save.
        If Rep_anilha_paiComboBox.Text.Replace(" ", "") = "" Or Rep_anilha_maeComboBox.Text.Replace(" ", "") = "" Then
            MessageBox.Show("Anilha do Pai e/ou da Mãe vazio", "Inclusão de Filhotes", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Every chick added by this click receives this one birth date.
        If Data_nascimentoMaskedTextBox.Text = "  /  /" Then
            MessageBox.Show("Data de nascimento vazio", "Inclusão de Filhotes", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Example: if five boxes are empty and one holds a single space, they join to " ", which
        ' becomes "" once spaces are removed, so the inclusion stops.
        If Tfilhotes.Replace(" ", "") = "" Then
            MessageBox.Show("Anilha(s) do(s) filhote(s) vazio", "Inclusão de Filhotes", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim Conexao As String
        Conexao = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb"

        'seleciona as anilhas do PAI e da MÃE e preenche os textbox com estes dados
        Dim cnx As New OleDbConnection
        cnx.ConnectionString = Conexao
        ' The two '?' markers take the father's band and then the mother's band, in the order the
        ' parameters are added below.
        Dim comando As New OleDbDataAdapter("SELECT plantel.anilha, plantel.nome, plantel.subespecie " & _
                                            "FROM plantel " & _
                                            "WHERE (((plantel.anilha)=?)) OR (((plantel.anilha)=?)) " & _
                                            "ORDER BY plantel.sexo DESC", cnx)
        comando.SelectCommand.Parameters.AddWithValue("?", Rep_anilha_paiComboBox.Text)
        comando.SelectCommand.Parameters.AddWithValue("?", Rep_anilha_maeComboBox.Text)
        Dim ds As New DataSet
        ' Fill opens the closed connection itself and closes it again when done, so no explicit
        ' Open is needed before it.
        comando.Fill(ds, "table")
        If ds.Tables(0).Rows.Count < 2 Then
            MessageBox.Show("Anilha do Pai e/ou da Mãe não encontrada no plantel ou repetida", "Inclusão de Filhotes", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim PaianilhaGravacao, PainomeGravacao, Paisubespecie, MaeanilhaGravacao, MaenomeGravacao, Maesubespecie As String
        ' Rows(0) is the father and Rows(1) the mother only because ORDER BY sexo DESC sorts 'm'
        ' before 'f'. If either band is not in plantel, or both boxes hold the same band, fewer
        ' than two rows come back and the inclusion stops above.
        PaianilhaGravacao = ds.Tables(0).Rows(0).Item(0).ToString
        PainomeGravacao = ds.Tables(0).Rows(0).Item(1).ToString
        ' Both parents' subspecies are kept: each chick takes the father's, or the mother's when
        ' the father's is blank.
        Paisubespecie = ds.Tables(0).Rows(0).Item(2).ToString
        MaeanilhaGravacao = ds.Tables(0).Rows(1).Item(0).ToString
        MaenomeGravacao = ds.Tables(0).Rows(1).Item(1).ToString
        Maesubespecie = ds.Tables(0).Rows(1).Item(2).ToString

        cnx.Close()
        comando = Nothing
        ds = Nothing

        '*gravar os filhotes
        '*verifica se o filhote já existe na tabela
        Dim MyConNV As OleDb.OleDbConnection
        ' One connection is opened and closed around each query and insert. The reader on it must
        ' be closed before the same connection can run another command.
        MyConNV = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        ' Bands skipped because plantel already had them, in box order.
        Dim filhotejaExiste As String
        ' Bands inserted by this click, in box order; band 1 is assigned directly and bands 2 to 6
        ' are appended.
        Dim filhoteGravados As String

        ' Blank or all-space boxes are skipped. The normalized text, not the box as shown, is what
        ' is tested, looked up, stored and listed.
        If Filhote_anilha1TextBox.Text.Trim().Replace(" ", "").ToUpper() <> "" Then
            Dim SelectOleDBNV As String
            SelectOleDBNV = "SELECT anilha FROM plantel WHERE anilha = ?"
            ' Each band gets its own lookup command on the shared connection.
            Dim comandoNV As New OleDb.OleDbCommand(SelectOleDBNV, MyConNV)
            comandoNV.Parameters.AddWithValue("?", Filhote_anilha1TextBox.Text.Trim().Replace(" ", "").ToUpper())
            MyConNV.Open()
            Leitor = comandoNV.ExecuteReader()
            ' A band already in plantel is never overwritten; it is only listed as already
            ' registered.
            If Leitor.HasRows = False Then
                ' Both the reader and the connection are closed here, before the insert below
                ' reopens the same connection.
                Leitor.Close()
                MyConNV.Close()
                Dim FilhoteanilhaGravacao, FilhotenomeGravacao, Filhotesubespecie, FilhoteclassiGravacao, FilhoteCedidoGravacao, FilhoteFamiliaGravacao As String
                Dim FilhotedatnasciGravacao As Date
                ' The stored band is the same normalized text used in the lookup, so the existence
                ' test and the insert agree on the key.
                FilhoteanilhaGravacao = Filhote_anilha1TextBox.Text.Trim().Replace(" ", "").ToUpper()
                ' Example: band 1 on record 12 is stored with the name "Filhote1 - Registro: 12".
                FilhotenomeGravacao = "Filhote1 - Registro: " & N_registroTextBox.Text
                ' This value goes into sexo. With 'I' the chick appears in neither parent list,
                ' whose filters require 'm' or 'f'.
                FilhoteclassiGravacao = "I"
                ' By position in the insert, this single space fills saida_motivo and the next one
                ' fills cedido_nome.
                FilhoteFamiliaGravacao = " "
                FilhoteCedidoGravacao = " "
                ' The empty-date check above guarantees text here. CDate reads it in the current
                ' culture.
                FilhotedatnasciGravacao = CDate(Data_nascimentoMaskedTextBox.Text)
                '--se vazio usar a subespecie da mãe
                If Paisubespecie = "" Then
                    ' Example: a blank father subspecies with the mother's X gives X; a father's Y
                    ' gives Y whatever the mother's is.
                    Filhotesubespecie = Maesubespecie
                Else
                    Filhotesubespecie = Paisubespecie
                End If
                MyConNV.Open()
                ' Eleven columns and eleven markers; the list, the markers and the parameters
                ' added below must stay the same length and order.
                Dim insertsql3 As String = "INSERT INTO plantel ( anilha, nome, sexo, dt_nascimento, subespecie, pai_anilha, pai_nome, mae_anilha, mae_nome, cedido_nome, saida_motivo ) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim mycommand8 As OleDb.OleDbCommand
                mycommand8 = New OleDb.OleDbCommand(insertsql3, MyConNV)
                ' Parameters bind by position and must follow the column list: anilha, nome, sexo,
                ' dt_nascimento, subespecie, the father's band and name, the mother's band and
                ' name, cedido_nome, saida_motivo.
                mycommand8.Parameters.AddWithValue("?", FilhoteanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhotenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteclassiGravacao)
                ' The date is passed as the text CStr makes of it under the current culture, and
                ' the database converts that text into dt_nascimento.
                mycommand8.Parameters.AddWithValue("?", CStr(FilhotedatnasciGravacao))
                mycommand8.Parameters.AddWithValue("?", Filhotesubespecie)
                ' The parents' bands and names come from the plantel rows read above, not from the
                ' combo boxes, so they are stored exactly as plantel holds them.
                mycommand8.Parameters.AddWithValue("?", PaianilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", PainomeGravacao)
                mycommand8.Parameters.AddWithValue("?", MaeanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", MaenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteCedidoGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteFamiliaGravacao)
                ' Each insert is committed on its own; no transaction spans the six bands, so
                ' chicks inserted before a later error stay in plantel.
                mycommand8.ExecuteNonQuery()
                MyConNV.Close()
                ' Band 1 starts the inserted list with no separator in front.
                filhoteGravados = Filhote_anilha1TextBox.Text.Trim().Replace(" ", "").ToUpper()
            Else
                Leitor.Close()
                MyConNV.Close()
                ' Band 1 likewise starts the already-registered list with no separator.
                filhotejaExiste = Filhote_anilha1TextBox.Text.Trim().Replace(" ", "").ToUpper()
            End If
        End If
        ' Bands 2 to 6 repeat the band 1 steps exactly; only the box read and the number in the
        ' chick's name change.
        If Filhote_anilha2TextBox.Text.Trim().Replace(" ", "").ToUpper() <> "" Then
            Dim SelectOleDBNV As String
            SelectOleDBNV = "SELECT anilha FROM plantel WHERE anilha = ?"
            Dim comandoNV As New OleDb.OleDbCommand(SelectOleDBNV, MyConNV)
            comandoNV.Parameters.AddWithValue("?", Filhote_anilha2TextBox.Text.Trim().Replace(" ", "").ToUpper())
            MyConNV.Open()
            Leitor = comandoNV.ExecuteReader()
            If Leitor.HasRows = False Then
                Leitor.Close()
                MyConNV.Close()
                Dim FilhoteanilhaGravacao, FilhotenomeGravacao, Filhotesubespecie, FilhoteclassiGravacao, FilhoteCedidoGravacao, FilhoteFamiliaGravacao As String
                Dim FilhotedatnasciGravacao As Date
                FilhoteanilhaGravacao = Filhote_anilha2TextBox.Text.Trim().Replace(" ", "").ToUpper()
                ' Example: band 2 on record 12 is named "Filhote2 - Registro: 12".
                FilhotenomeGravacao = "Filhote2 - Registro: " & N_registroTextBox.Text
                FilhoteclassiGravacao = "I"
                FilhoteFamiliaGravacao = " "
                FilhoteCedidoGravacao = " "
                FilhotedatnasciGravacao = CDate(Data_nascimentoMaskedTextBox.Text)
                '--se vazio usar a subespecie da mãe
                If Paisubespecie = "" Then
                    Filhotesubespecie = Maesubespecie
                Else
                    Filhotesubespecie = Paisubespecie
                End If
                MyConNV.Open()
                Dim insertsql3 As String = "INSERT INTO plantel ( anilha, nome, sexo, dt_nascimento, subespecie, pai_anilha, pai_nome, mae_anilha, mae_nome, cedido_nome, saida_motivo ) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim mycommand8 As OleDb.OleDbCommand
                mycommand8 = New OleDb.OleDbCommand(insertsql3, MyConNV)
                mycommand8.Parameters.AddWithValue("?", FilhoteanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhotenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteclassiGravacao)
                mycommand8.Parameters.AddWithValue("?", CStr(FilhotedatnasciGravacao))
                mycommand8.Parameters.AddWithValue("?", Filhotesubespecie)
                mycommand8.Parameters.AddWithValue("?", PaianilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", PainomeGravacao)
                mycommand8.Parameters.AddWithValue("?", MaeanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", MaenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteCedidoGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteFamiliaGravacao)
                mycommand8.ExecuteNonQuery()
                MyConNV.Close()
                ' Entries are joined with " , ". The list starts with the separator when band 1
                ' was not inserted; if only band 2 is new, the list reads " , " followed by that
                ' band.
                filhoteGravados = filhoteGravados & " , " & Filhote_anilha2TextBox.Text.Trim().Replace(" ", "").ToUpper()
            Else
                Leitor.Close()
                MyConNV.Close()
                ' The already-registered list grows the same way as the inserted list, starting
                ' with the separator when band 1 was not skipped.
                filhotejaExiste = filhotejaExiste & " , " & Filhote_anilha2TextBox.Text.Trim().Replace(" ", "").ToUpper()
            End If
        End If
        If Filhote_anilha3TextBox.Text.Trim().Replace(" ", "").ToUpper() <> "" Then
            Dim SelectOleDBNV As String
            SelectOleDBNV = "SELECT anilha FROM plantel WHERE anilha = ?"
            Dim comandoNV As New OleDb.OleDbCommand(SelectOleDBNV, MyConNV)
            comandoNV.Parameters.AddWithValue("?", Filhote_anilha3TextBox.Text.Trim().Replace(" ", "").ToUpper())
            MyConNV.Open()
            Leitor = comandoNV.ExecuteReader()
            If Leitor.HasRows = False Then
                Leitor.Close()
                MyConNV.Close()
                Dim FilhoteanilhaGravacao, FilhotenomeGravacao, Filhotesubespecie, FilhoteclassiGravacao, FilhoteCedidoGravacao, FilhoteFamiliaGravacao As String
                Dim FilhotedatnasciGravacao As Date
                FilhoteanilhaGravacao = Filhote_anilha3TextBox.Text.Trim().Replace(" ", "").ToUpper()
                FilhotenomeGravacao = "Filhote3 - Registro: " & N_registroTextBox.Text
                FilhoteclassiGravacao = "I"
                FilhoteFamiliaGravacao = " "
                FilhoteCedidoGravacao = " "
                FilhotedatnasciGravacao = CDate(Data_nascimentoMaskedTextBox.Text)
                '--se vazio usar a subespecie da mãe
                If Paisubespecie = "" Then
                    Filhotesubespecie = Maesubespecie
                Else
                    Filhotesubespecie = Paisubespecie
                End If
                MyConNV.Open()
                Dim insertsql3 As String = "INSERT INTO plantel ( anilha, nome, sexo, dt_nascimento, subespecie, pai_anilha, pai_nome, mae_anilha, mae_nome, cedido_nome, saida_motivo ) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim mycommand8 As OleDb.OleDbCommand
                mycommand8 = New OleDb.OleDbCommand(insertsql3, MyConNV)
                mycommand8.Parameters.AddWithValue("?", FilhoteanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhotenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteclassiGravacao)
                mycommand8.Parameters.AddWithValue("?", CStr(FilhotedatnasciGravacao))
                mycommand8.Parameters.AddWithValue("?", Filhotesubespecie)
                mycommand8.Parameters.AddWithValue("?", PaianilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", PainomeGravacao)
                mycommand8.Parameters.AddWithValue("?", MaeanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", MaenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteCedidoGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteFamiliaGravacao)
                mycommand8.ExecuteNonQuery()
                MyConNV.Close()
                filhoteGravados = filhoteGravados & " , " & Filhote_anilha3TextBox.Text.Trim().Replace(" ", "").ToUpper()
            Else
                Leitor.Close()
                MyConNV.Close()
                filhotejaExiste = filhotejaExiste & " , " & Filhote_anilha3TextBox.Text.Trim().Replace(" ", "").ToUpper()
            End If
        End If
        If Filhote_anilha4TextBox.Text.Trim().Replace(" ", "").ToUpper() <> "" Then
            Dim SelectOleDBNV As String
            SelectOleDBNV = "SELECT anilha FROM plantel WHERE anilha = ?"
            Dim comandoNV As New OleDb.OleDbCommand(SelectOleDBNV, MyConNV)
            comandoNV.Parameters.AddWithValue("?", Filhote_anilha4TextBox.Text.Trim().Replace(" ", "").ToUpper())
            MyConNV.Open()
            Leitor = comandoNV.ExecuteReader()
            If Leitor.HasRows = False Then
                Leitor.Close()
                MyConNV.Close()
                Dim FilhoteanilhaGravacao, FilhotenomeGravacao, Filhotesubespecie, FilhoteclassiGravacao, FilhoteCedidoGravacao, FilhoteFamiliaGravacao As String
                Dim FilhotedatnasciGravacao As Date
                FilhoteanilhaGravacao = Filhote_anilha4TextBox.Text.Trim().Replace(" ", "").ToUpper()
                FilhotenomeGravacao = "Filhote4 - Registro: " & N_registroTextBox.Text
                FilhoteclassiGravacao = "I"
                FilhoteFamiliaGravacao = " "
                FilhoteCedidoGravacao = " "
                FilhotedatnasciGravacao = CDate(Data_nascimentoMaskedTextBox.Text)
                '--se vazio usar a subespecie da mãe
                If Paisubespecie = "" Then
                    Filhotesubespecie = Maesubespecie
                Else
                    Filhotesubespecie = Paisubespecie
                End If
                MyConNV.Open()
                Dim insertsql3 As String = "INSERT INTO plantel ( anilha, nome, sexo, dt_nascimento, subespecie, pai_anilha, pai_nome, mae_anilha, mae_nome, cedido_nome, saida_motivo ) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim mycommand8 As OleDb.OleDbCommand
                mycommand8 = New OleDb.OleDbCommand(insertsql3, MyConNV)
                mycommand8.Parameters.AddWithValue("?", FilhoteanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhotenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteclassiGravacao)
                mycommand8.Parameters.AddWithValue("?", CStr(FilhotedatnasciGravacao))
                mycommand8.Parameters.AddWithValue("?", Filhotesubespecie)
                mycommand8.Parameters.AddWithValue("?", PaianilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", PainomeGravacao)
                mycommand8.Parameters.AddWithValue("?", MaeanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", MaenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteCedidoGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteFamiliaGravacao)
                mycommand8.ExecuteNonQuery()
                MyConNV.Close()
                filhoteGravados = filhoteGravados & " , " & Filhote_anilha4TextBox.Text.Trim().Replace(" ", "").ToUpper()
            Else
                Leitor.Close()
                MyConNV.Close()
                filhotejaExiste = filhotejaExiste & " , " & Filhote_anilha4TextBox.Text.Trim().Replace(" ", "").ToUpper()
            End If
        End If
        If Filhote_anilha5TextBox.Text.Trim().Replace(" ", "").ToUpper() <> "" Then
            Dim SelectOleDBNV As String
            SelectOleDBNV = "SELECT anilha FROM plantel WHERE anilha = ?"
            Dim comandoNV As New OleDb.OleDbCommand(SelectOleDBNV, MyConNV)
            comandoNV.Parameters.AddWithValue("?", Filhote_anilha5TextBox.Text.Trim().Replace(" ", "").ToUpper())
            MyConNV.Open()
            Leitor = comandoNV.ExecuteReader()
            If Leitor.HasRows = False Then
                Leitor.Close()
                MyConNV.Close()
                Dim FilhoteanilhaGravacao, FilhotenomeGravacao, Filhotesubespecie, FilhoteclassiGravacao, FilhoteCedidoGravacao, FilhoteFamiliaGravacao As String
                Dim FilhotedatnasciGravacao As Date
                FilhoteanilhaGravacao = Filhote_anilha5TextBox.Text.Trim().Replace(" ", "").ToUpper()
                FilhotenomeGravacao = "Filhote5 - Registro: " & N_registroTextBox.Text
                FilhoteclassiGravacao = "I"
                FilhoteFamiliaGravacao = " "
                FilhoteCedidoGravacao = " "
                FilhotedatnasciGravacao = CDate(Data_nascimentoMaskedTextBox.Text)
                '--se vazio usar a subespecie da mãe
                If Paisubespecie = "" Then
                    Filhotesubespecie = Maesubespecie
                Else
                    Filhotesubespecie = Paisubespecie
                End If
                MyConNV.Open()
                Dim insertsql3 As String = "INSERT INTO plantel ( anilha, nome, sexo, dt_nascimento, subespecie, pai_anilha, pai_nome, mae_anilha, mae_nome, cedido_nome, saida_motivo ) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim mycommand8 As OleDb.OleDbCommand
                mycommand8 = New OleDb.OleDbCommand(insertsql3, MyConNV)
                mycommand8.Parameters.AddWithValue("?", FilhoteanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhotenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteclassiGravacao)
                mycommand8.Parameters.AddWithValue("?", CStr(FilhotedatnasciGravacao))
                mycommand8.Parameters.AddWithValue("?", Filhotesubespecie)
                mycommand8.Parameters.AddWithValue("?", PaianilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", PainomeGravacao)
                mycommand8.Parameters.AddWithValue("?", MaeanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", MaenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteCedidoGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteFamiliaGravacao)
                mycommand8.ExecuteNonQuery()
                MyConNV.Close()
                filhoteGravados = filhoteGravados & " , " & Filhote_anilha5TextBox.Text.Trim().Replace(" ", "").ToUpper()
            Else
                Leitor.Close()
                MyConNV.Close()
                filhotejaExiste = filhotejaExiste & " , " & Filhote_anilha5TextBox.Text.Trim().Replace(" ", "").ToUpper()
            End If
        End If
        ' Band 6 is the last box, so one click adds at most six chicks.
        If Filhote_anilha6TextBox.Text.Trim().Replace(" ", "").ToUpper() <> "" Then
            Dim SelectOleDBNV As String
            SelectOleDBNV = "SELECT anilha FROM plantel WHERE anilha = ?"
            Dim comandoNV As New OleDb.OleDbCommand(SelectOleDBNV, MyConNV)
            comandoNV.Parameters.AddWithValue("?", Filhote_anilha6TextBox.Text.Trim().Replace(" ", "").ToUpper())
            MyConNV.Open()
            Leitor = comandoNV.ExecuteReader()
            If Leitor.HasRows = False Then
                Leitor.Close()
                MyConNV.Close()
                Dim FilhoteanilhaGravacao, FilhotenomeGravacao, Filhotesubespecie, FilhoteclassiGravacao, FilhoteCedidoGravacao, FilhoteFamiliaGravacao As String
                Dim FilhotedatnasciGravacao As Date
                FilhoteanilhaGravacao = Filhote_anilha6TextBox.Text.Trim().Replace(" ", "").ToUpper()
                FilhotenomeGravacao = "Filhote6 - Registro: " & N_registroTextBox.Text
                FilhoteclassiGravacao = "I"
                FilhoteFamiliaGravacao = " "
                FilhoteCedidoGravacao = " "
                FilhotedatnasciGravacao = CDate(Data_nascimentoMaskedTextBox.Text)
                '--se vazio usar a subespecie da mãe
                If Paisubespecie = "" Then
                    Filhotesubespecie = Maesubespecie
                Else
                    Filhotesubespecie = Paisubespecie
                End If
                MyConNV.Open()
                Dim insertsql3 As String = "INSERT INTO plantel ( anilha, nome, sexo, dt_nascimento, subespecie, pai_anilha, pai_nome, mae_anilha, mae_nome, cedido_nome, saida_motivo ) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
                Dim mycommand8 As OleDb.OleDbCommand
                mycommand8 = New OleDb.OleDbCommand(insertsql3, MyConNV)
                mycommand8.Parameters.AddWithValue("?", FilhoteanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhotenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteclassiGravacao)
                mycommand8.Parameters.AddWithValue("?", CStr(FilhotedatnasciGravacao))
                mycommand8.Parameters.AddWithValue("?", Filhotesubespecie)
                mycommand8.Parameters.AddWithValue("?", PaianilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", PainomeGravacao)
                mycommand8.Parameters.AddWithValue("?", MaeanilhaGravacao)
                mycommand8.Parameters.AddWithValue("?", MaenomeGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteCedidoGravacao)
                mycommand8.Parameters.AddWithValue("?", FilhoteFamiliaGravacao)
                mycommand8.ExecuteNonQuery()
                MyConNV.Close()
                filhoteGravados = filhoteGravados & " , " & Filhote_anilha6TextBox.Text.Trim().Replace(" ", "").ToUpper()
            Else
                Leitor.Close()
                MyConNV.Close()
                filhotejaExiste = filhotejaExiste & " , " & Filhote_anilha6TextBox.Text.Trim().Replace(" ", "").ToUpper()
            End If
        End If
        ' Either list may be empty. Blank band boxes appear in neither list.
        MessageBox.Show("Anilha(s) Incluída(s): " & filhoteGravados & vbCrLf & "Anilha(s) já Cadastrada(s): " & filhotejaExiste, "Inclusão de Filhotes", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
End Namespace
