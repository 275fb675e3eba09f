' Maintains the pessoas table of the bdccp Access database through a data-bound form. Rows are
' loaded into a typed DataSet on load, edited through a BindingSource and written back by the
' TableAdapterManager on save. Deletion instead runs its own parameterized SQL against the
' database file. The varPsqDupl field is shared state: adding a record or a rejected CTF turns it
' on, and load or a successful save turns it off. Only while it is on does leaving the CTF box
' test for a duplicate. Adding hides the navigator's movement, search and print buttons, and only
' a successful save shows them again.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class pessoas

    ''' <summary>
    ''' Holds 1 while a new or rejected record is being entered and 0 otherwise; the CTF Leave
    ''' handler tests only when it is 1, so an existing record is never reported as a duplicate of
    ''' itself.
    ''' </summary>
    Dim varPsqDupl As Integer
    ''' <summary>
    ''' A new connection is assigned here on every delete and disposed afterwards; no other method
    ''' here uses it.
    ''' </summary>
    Dim MyConnection As System.Data.OleDb.OleDbConnection

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()

    End Sub

    Private Sub pessoas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fills the DataSet with every pessoas row before the bound controls show anything, and
        ' starts with the duplicate test off.
        Me.PessoasTableAdapter.Fill(Me.bdccpDataSet.pessoas)
        varPsqDupl = 0
    End Sub

    Private Sub PessoasBindingNavigatorSaveItem_Click(ByVal sender As System.Object, _
                                                      ByVal e As System.EventArgs) Handles PessoasBindingNavigatorSaveItem.Click
        ' Any failed check or exception exits the method before the navigation bar is restored
        ' below, so the reduced add-mode toolbar stays until a save succeeds.
        Try
            ' Validate runs validation on the focused control so its pending value is committed
            ' before the checks read the text boxes.
            Me.Validate()
            ' The CTF must have at least 7 characters after trimming. Setting varPsqDupl to 1
            ' keeps the duplicate test active when focus returns to the field.
            If Reg_ctfMaskedTextBox.Text.Trim.Length < 7 Or Reg_ctfMaskedTextBox.Text = "" Then
                MessageBox.Show("CTF incorreto!!!", "Gravação", _
              MessageBoxButtons.OK, MessageBoxIcon.Information)
                varPsqDupl = 1
                Reg_ctfMaskedTextBox.Focus()
                Exit Sub
            ElseIf NomeTextBox.Text = "" Then
                MessageBox.Show("Você precisa informar o Nome", "Gravação", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
                NomeTextBox.Focus()
                Exit Sub
            Else
                ' EndEdit commits the current row into the DataSet so that UpdateAll sees it;
                ' UpdateAll then sends the DataSet's pending inserts, updates and deletes to the
                ' database.
                Me.PessoasBindingSource.EndEdit()
                Me.TableAdapterManager.UpdateAll(Me.bdccpDataSet)
                varPsqDupl = 0
                MessageBox.Show("Gravado com Sucesso...", "Gravação", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Restaurar Barra de Navegação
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
        ToolStripSeparator1.Visible = True
        ToolStripBT_psqCTF.Visible = True
        ToolStripBT_psqNOME.Visible = True
        ToolStripButton_Print.Visible = True
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Turns on the duplicate test for the CTF about to be typed, then hides every navigation,
        ' search and print control so the user stays on the new record until it is saved.
        varPsqDupl = 1
        Me.PessoasBindingSource.CurrencyManager.CancelCurrentEdit()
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
        ToolStripSeparator1.Visible = False
        ToolStripBT_psqCTF.Visible = False
        ToolStripBT_psqNOME.Visible = False
        ToolStripButton_Print.Visible = False
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        ' Discards any uncommitted edits of the current row before asking for confirmation.
        Me.PessoasBindingSource.CurrencyManager.CancelCurrentEdit()


        ' Button2 makes No the default, so pressing Enter does not delete; answering No closes the
        ' whole form rather than only cancelling.
        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, _
                        MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

            Dim comm As OleDbCommand = Nothing
            Dim sql As String

            Try

                'Definição da Conexão com do Banco de Dados

                MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + System.Windows.Forms.Application.StartupPath() + "\bdccp.mdb")

                'Definição da String SQL
                sql = "delete * from pessoas where reg_ctf = ?"

                ' The delete removes every row whose reg_ctf equals the CTF on screen, working on
                ' the database file directly rather than through the DataSet.
                MyConnection.Open()

                'Definição/Defindo o objeto que executa "queries" SQL no banco de dados

                comm = New OleDbCommand(sql, MyConnection)
                ' OleDb binds parameters by position, so this value fills the single ? placeholder
                ' whatever name is given.
                comm.Parameters.AddWithValue("reg_ctf", Me.Reg_ctfMaskedTextBox.Text)

                'Executando o comando de exclusão

                comm.ExecuteNonQuery()

                MessageBox.Show("Registro excluído com sucesso!!!", "Atenção", _
                               MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                MyConnection.Close()

                comm.Dispose()

                MyConnection.Dispose()


            Catch ex As Exception

                ' comm is still Nothing when the failure happened before it was created, hence the
                ' check before disposing.
                If comm IsNot Nothing Then comm.Dispose()
                If MyConnection IsNot Nothing Then MyConnection.Dispose()
                MessageBox.Show(ex.Message)

            End Try

        Else

            Me.Close()


        End If
    End Sub

    Private Sub ToolStripBT_psqCTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBT_psqCTF.Click
        Dim varsearch As Object
        Dim indexRow As Integer
        ' Cancel or an empty answer gives an empty string, which skips the search.
        varsearch = InputBox("Número do registro CTF:" & vbLf & "7 Dígitos", "Cadastro Técnico Federal")
        If varsearch <> "" Then
            ' DataView.Find requires the view to be sorted on the key column, so reg_ctf becomes
            ' the sort first; Find returns -1 when no row matches.
            bdccpDataSet.Tables("pessoas").DefaultView.Sort = "reg_ctf"
            indexRow = bdccpDataSet.Tables("pessoas").DefaultView.Find(varsearch)
            If indexRow <> -1 Then
                PessoasBindingSource.Position = indexRow
            Else
                MessageBox.Show("Registro não encontrado", "Pesquisa", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub ToolStripBT_psqNOME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripBT_psqNOME.Click
        Dim indexRow1 As Integer
        Dim varsearch1 As String
        varsearch1 = InputBox("Informe o nome completo:", "Pesquisa pelo Nome")
        If varsearch1 <> "" Then
            ' Looks for a row whose Nome equals the whole typed text, so a partial name returns
            ' -1.
            indexRow1 = PessoasBindingSource.Find("Nome", varsearch1)
            If indexRow1 <> -1 Then
                PessoasBindingSource.Position = indexRow1
            Else
                MessageBox.Show("Registro não encontrado", "Pesquisa", MessageBoxButtons.OK)
            End If
        End If
    End Sub


    Private Sub ToolStripButton_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Print.Click
        ' Switches the printer's default page to landscape before each print of the form.
        Me.PrintForm.PrinterSettings.DefaultPageSettings.Landscape = True
        Me.PrintForm.Print()
    End Sub

    Private Sub Reg_ctfMaskedTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reg_ctfMaskedTextBox.Leave
        'TESTE DUPLICIDADE
        Dim indexRow1 As Integer

        ' Removes every space, not only those at the ends; for example ' 12 345 67' becomes
        ' '1234567', so the duplicate search compares the value without gaps.
        Reg_ctfMaskedTextBox.Text = Reg_ctfMaskedTextBox.Text.Trim.Replace(" ", "")

        If varPsqDupl = 1 Then
            ' On a match the box takes focus again, so the user is sent back to correct the CTF.
            indexRow1 = PessoasBindingSource.Find("reg_ctf", Reg_ctfMaskedTextBox.Text)
            If indexRow1 <> -1 Then
                MessageBox.Show("CTR já esta cadastrado", "Duplicidade", MessageBoxButtons.OK)
                Reg_ctfMaskedTextBox.Focus()
            End If
        End If
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Ends the whole application, not only this form.
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form and then each of the other forms named below.
        Me.Close()
        pdf.Close()
        passaros.Close()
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
