' Provides a data-entry window for rows of the nf table, bound through NfBindingSource to
' BdccpDataSet and filled when the form loads. Adding a record hides navigation and search and
' turns on a duplicate check for the NF field. Saving validates the fields, writes every dataset
' change through TableAdapterManager and then shows the navigation again. Deleting bypasses the
' dataset and runs a direct OleDb command against the Access file. Searching moves the current
' position to the first row whose nf matches the typed value.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class vendas
    ''' <summary>
    ''' Flag read by NfTextBox_Leave: 1 turns the duplicate check on and 0 turns it off. It is set
    ''' to 1 by adding a record and by a save rejected for an empty NF, and reset to 0 on load and
    ''' at the start of each save.
    ''' </summary>
    Dim varPsqDupl As Integer
    ''' <summary>
    ''' Used only by the delete handler, which creates a new connection and disposes it on each
    ''' call.
    ''' </summary>
    Private MyConnection As OleDbConnection

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub
    Private Sub vendas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the nf rows that the bound controls, Find and the search button all work on.
        Me.NfTableAdapter.Fill(Me.BdccpDataSet.nf)
        varPsqDupl = 0

    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        varPsqDupl = 1
        NfTextBox.Focus()

        Me.NfBindingSource.CurrencyManager.CancelCurrentEdit()

        ' The navigator and search button stay hidden until the save handler shows them again,
        ' which keeps the user from leaving the new record.
        Me.BindingNavigatorMoveFirstItem.Visible = False
        Me.BindingNavigatorMovePreviousItem.Visible = False
        Me.BindingNavigatorPositionItem.Visible = False
        Me.BindingNavigatorCountItem.Visible = False
        Me.BindingNavigatorMoveNextItem.Visible = False
        Me.BindingNavigatorMoveLastItem.Visible = False
        Me.BindingNavigatorAddNewItem.Visible = False
        Me.BindingNavigatorDeleteItem.Visible = False
        Me.BindingNavigatorSeparator1.Visible = False
        Me.BindingNavigatorSeparator2.Visible = False
        Me.BT_psqnf.Visible = False

    End Sub

    Private Sub NfBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NfBindingNavigatorSaveItem.Click

        varPsqDupl = 0
        If NfTextBox.Text.Trim = "" Then
            MessageBox.Show("Você precisa informar a Nota Fiscal corretamente", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            varPsqDupl = 1
            NfTextBox.Focus()

        ElseIf NomeTextBox.Text.Trim = "" Then
            MessageBox.Show("Você precisa informar o nome do Comprador", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            NomeTextBox.Focus()

        Else

            ' Uses the same normalization as NfTextBox_Leave and BT_psqnf, so Find compares like
            ' with like. For example, " ab 12 " becomes "AB12".
            NfTextBox.Text = NfTextBox.Text.Trim.Replace(" ", "").ToUpper

            NfTextBox.Focus()

            ' "  /  /" is what the date mask shows when it is empty. Removing the binding keeps
            ' Validate and EndEdit from pushing that blank text into dataemissao.
            If DataemissaoMaskedTextBox.Text = "  /  /" Then
                DataemissaoMaskedTextBox.DataBindings.Clear()
                DataemissaoMaskedTextBox.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.Never

            End If

            ' Validate pushes control values, EndEdit commits the current row, and UpdateAll
            ' writes the dataset's changes. Any exception only produces a generic message.
            Try
                Me.Validate()
                Me.NfBindingSource.EndEdit()
                Me.TableAdapterManager.UpdateAll(Me.BdccpDataSet)
                MessageBox.Show("Gravado com Sucesso", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MsgBox("A gravação falhou")

            End Try

            If DataemissaoMaskedTextBox.Text = "  /  /" Then
                DataemissaoMaskedTextBox.DataBindings.Clear()
                ' Rebinds the date with format dd/MM/yyyy. The empty mask text is passed as the
                ' null value, so a DBNull date is displayed as a blank mask.
                DataemissaoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "dataemissao", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, DataemissaoMaskedTextBox.Text, "dd/MM/yyyy"))
            End If


        End If
        ' Runs after every branch, so the navigation also comes back when validation rejected the
        ' save.
        Me.BindingNavigatorMoveFirstItem.Visible = True
        Me.BindingNavigatorMovePreviousItem.Visible = True
        Me.BindingNavigatorPositionItem.Visible = True
        Me.BindingNavigatorCountItem.Visible = True
        Me.BindingNavigatorMoveNextItem.Visible = True
        Me.BindingNavigatorMoveLastItem.Visible = True
        Me.BindingNavigatorAddNewItem.Visible = True
        Me.BindingNavigatorDeleteItem.Visible = True
        Me.BindingNavigatorSeparator1.Visible = True
        Me.BindingNavigatorSeparator2.Visible = True
        Me.BT_psqnf.Visible = True

    End Sub
    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        'Exclui o Registro
        Me.NfBindingSource.CurrencyManager.CancelCurrentEdit()

        ' The second button, No, is the default answer.
        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            Try
                'Cria uma conexão com o banco de dados em 'MyConnection'
                MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + Application.StartupPath + "\bdccp.mdb")

                'atribui à Dim 'query' o comando para deletar o registro pela caixa de texto 'nf'
                Dim query As String = "delete * from nf where nf=?"

                Dim myCommand As OleDbCommand

                'abre a conexão com o banco
                MyConnection.Open()

                'atribui à variável 'myCommand' o comando que é feito no banco usando a conexão 'MyConnection'
                myCommand = New OleDbCommand(query, MyConnection)
                myCommand.Parameters.AddWithValue("@nf", NfTextBox.Text)

                'executa o comando
                myCommand.ExecuteNonQuery()
                'exibe a mensagem de que o registro foi excluído
                MessageBox.Show("Registro excluído com sucesso!!!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                'fecha o comando SQL no Access
                MyConnection.Close()
                'libera recurso
                myCommand.Dispose()

            Catch ex As Exception
                ' The error text is shown, and the Finally block disposes the connection whether
                ' or not the command ran.
                MessageBox.Show(ex.Message)

            Finally
                'libera recurso
                If MyConnection IsNot Nothing Then MyConnection.Dispose()
            End Try

        Else
            ' Answering No closes the form.
            Me.Close()
        End If

    End Sub
    Private Sub NfTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NfTextBox.Leave
        'Tira os espaços e coloca as letras em maisculo

        NfTextBox.Text = NfTextBox.Text.Trim.Replace(" ", "").ToUpper
        'Query que verifica se a NF já foi cadastrada, pesquisa 'NfTextBox.Text'
        Dim posicao As Integer

        ' The check runs only while a record is being added or re-entered. Find returns the list
        ' index of the first row whose nf equals the text, or -1 if there is none. For example,
        ' with "AB12" already stored, typing "ab 12" is normalized to "AB12", and the warning is
        ' shown.
        If varPsqDupl = 1 Then
            posicao = NfBindingSource.Find("nf", NfTextBox.Text)
            If Not posicao = -1 Then
                MessageBox.Show("NF já esta cadastrada", "Duplicidade", MessageBoxButtons.OK)
                NfTextBox.Focus()
            End If
        End If
    End Sub

    Private Sub DataemissaoMaskedTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataemissaoMaskedTextBox.Leave

        ' The date is optional. An empty mask passes, and otherwise IsDate must accept the text
        ' under the current culture.
        If Not IsDate(DataemissaoMaskedTextBox.Text) And Not (DataemissaoMaskedTextBox.Text = "  /  /") Then
            MessageBox.Show("Data de emissão incorreta", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DataemissaoMaskedTextBox.Focus()
        End If
    End Sub


    Private Sub ValortotalTextBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValortotalTextBox.Leave

        ' An empty value is allowed, and any other text must pass IsNumeric.
        If Not IsNumeric(ValortotalTextBox.Text) And Not (ValortotalTextBox.Text = "") Then
            MessageBox.Show("Valor total incorreto", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ValortotalTextBox.Focus()
        End If

    End Sub


    Private Sub BT_psqnf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_psqnf.Click
        Dim Resp_nf As String, intPosition As Integer
        ' InputBox returns an empty string on Cancel, so both Cancel and an empty entry skip the
        ' search.
        Resp_nf = InputBox("Informe a NF:", "Pesquisa por Nota Fiscal")

        If Resp_nf <> "" Then
            Resp_nf = Resp_nf.Trim.Replace(" ", "").ToUpper
            intPosition = NfBindingSource.Find("nf", Resp_nf)
            If Not intPosition = -1 Then
                ' Moving Position makes the found row the current one, so every bound control
                ' shows it.
                NfBindingSource.Position = intPosition
            Else
                MessageBox.Show("Registro não encontrado", "Pesquisa", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        ' Confirming ends the whole application, not just this window.
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            'se a resposta da pergunta MessageBox.Show("...") for "Yes"faça...
            Application.Exit() ' comando que fecha o sistema

        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this window along with the default instances of the other listed forms.
        Me.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        cantos.Close()
        caracteristicas.Close()
        despesas.Close()
        subespecies.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub
End Class
End Namespace
