' Maintains the records of a disease table through a data-bound form. Loading fills the typed
' dataset. Saving checks that the name field is filled and writes all pending dataset changes back
' through the table adapter manager. Deleting removes the current record straight from the Access
' file over a separate OleDb connection. Adding a record hides the navigator's move, add, delete
' and print buttons, and only the save handler shows them again.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class doencas
    ''' <summary>
    ''' Set and disposed only inside the delete handler, which opens a new connection on every
    ''' delete.
    ''' </summary>
    Dim MyConnection As OleDbConnection
    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub doencas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads every row of the table into the dataset, which the bound text boxes and navigator
        ' read from.
        Me.DoencasTableAdapter.Fill(Me.bdccpDataSet.doencas)

    End Sub

    Private Sub DoencasBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DoencasBindingNavigatorSaveItem.Click
        Try
            ' Commits the focused control's value to its binding before the empty-name check reads
            ' the text box.
            Me.Validate()
            ' An empty name cancels the save and writes nothing.
            If NomedoencaTextBox.Text = "" Then
                MessageBox.Show("Você precisa informar o Nome da Doença", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                NomedoencaTextBox.Focus()
            Else
                ' Pushes the current row's pending edit into the dataset so UpdateAll sees it;
                ' otherwise the last typed values would be left out.
                Me.DoencasBindingSource.EndEdit()
                Me.TableAdapterManager.UpdateAll(Me.bdccpDataSet)
                MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' These lines run after either branch and after a caught exception, so the navigator
        ' reappears even when nothing was saved.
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
        bt_barra_print.Visible = True
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Discards any uncommitted edit of the current row; the buttons hidden below stay hidden
        ' until the save handler runs.
        Me.DoencasBindingSource.CurrencyManager.CancelCurrentEdit()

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
        bt_barra_print.Visible = False
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        ' The pending edit is thrown away before the question is asked, so it is lost even if the
        ' user answers No.
        Me.DoencasBindingSource.CurrencyManager.CancelCurrentEdit()
        Dim resp As DialogResult
        resp = MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If resp = Windows.Forms.DialogResult.Yes Then
            Dim MyCommand As OleDbCommand = Nothing
            Try
                MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath + "\bdccp.mdb")
                ' The single positional ? is filled by the parameter below with the code text box
                ' value. The delete runs against the file, not through the table adapter.
                Dim Sql As String = "delete * from doencas where Código=?"
                MyConnection.Open()
                MyCommand = New OleDbCommand(Sql, MyConnection)
                MyCommand.Parameters.AddWithValue("?", CódigoTextBox.Text)
                MyCommand.ExecuteNonQuery()
                MessageBox.Show("Registro excluído com sucesso!!!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                If MyCommand IsNot Nothing Then MyCommand.Dispose()
                If MyConnection IsNot Nothing Then MyConnection.Dispose()
            End Try
        Else
            ' Answering No closes the whole form rather than only cancelling the delete.
            Me.Close()
        End If
    End Sub

    Private Sub bt_barra_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_barra_print.Click
        ' Switches the page to landscape before the form is printed.
        Me.PrintForm.PrinterSettings.DefaultPageSettings.Landscape = True 'IMPRIMIR RETRATO OU PAISAGEM
        Me.PrintForm.Print() 'Imprimindo formulário
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form first and then each of the other forms listed.
        Me.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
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
