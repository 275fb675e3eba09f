' Lets the user browse and edit the caracteristicas table in a grid, loaded into a typed dataset
' by a table adapter and saved through the table adapter manager. Saving first checks that the
' sigla and description cells of the current row are not blank. Adding a record hides the
' navigator buttons, and saving shows them again. Deleting bypasses the dataset and sends a
' parameterized OLE DB delete straight to the Access file beside the executable, keyed on the
' row's first cell. Other buttons close this form and the other forms, or exit the application.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class caracteristicas
    ''' <summary>
    ''' Used only by the delete handler, which creates a new connection for each delete and disposes
    ''' it in its Finally block.
    ''' </summary>
    Dim MyConnection As OleDbConnection

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub caracteristicas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CaracteristicasTableAdapter.Fill(Me.BdccpDataSet.caracteristicas)

    End Sub

    Private Sub CaracteristicasBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaracteristicasBindingNavigatorSaveItem.Click
        Try
            '------Rotina de Controle----------
            Me.Validate()
            ' Validate commits the cell being typed in, so these checks see its value. An empty
            ' grid or a cell holding Nothing throws here and the message is shown by the Catch.
            If CaracteristicasDataGridView.CurrentRow.Cells(0).Value.ToString.Trim = "" Then
                MsgBox("Você precisa informar a Sigla", MsgBoxStyle.Information, "Erro")
            ElseIf CaracteristicasDataGridView.CurrentRow.Cells(1).Value.ToString.Trim = "" Then
                MsgBox("Você precisa informar a Descrição", MsgBoxStyle.Information, "Erro")
            Else
                ' EndEdit pushes the grid row into the dataset; UpdateAll then writes that
                ' dataset's pending inserts, updates and deletes.
                Me.CaracteristicasBindingSource.EndEdit()
                Me.TableAdapterManager.UpdateAll(Me.BdccpDataSet)
                MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        '----Rotina para exibir os botões da barra de navegação ---
        BindingNavigatorMoveFirstItem.Visible = True
        ' These lines run after the Try, so the navigator reappears even when validation rejected
        ' the row or the save threw.
        BindingNavigatorMovePreviousItem.Visible = True
        BindingNavigatorPositionItem.Visible = True
        BindingNavigatorCountItem.Visible = True
        BindingNavigatorMoveNextItem.Visible = True
        BindingNavigatorMoveLastItem.Visible = True
        BindingNavigatorAddNewItem.Visible = True
        BindingNavigatorDeleteItem.Visible = True
        BindingNavigatorSeparator1.Visible = True
        BindingNavigatorSeparator2.Visible = True

    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Discards any uncommitted edit on the current row before the navigator is locked down for
        ' the new record.
        CaracteristicasBindingSource.CurrencyManager.CancelCurrentEdit()
        '----Rotina para ocultar botões ---
        BindingNavigatorMoveFirstItem.Visible = False
        BindingNavigatorMovePreviousItem.Visible = False
        BindingNavigatorPositionItem.Visible = False
        BindingNavigatorCountItem.Visible = False
        BindingNavigatorMoveNextItem.Visible = False
        BindingNavigatorMoveLastItem.Visible = False
        ' The save item stays visible, so saving is the only way back to the full navigator.
        BindingNavigatorAddNewItem.Visible = False
        BindingNavigatorDeleteItem.Visible = False
        BindingNavigatorSeparator1.Visible = False
        BindingNavigatorSeparator2.Visible = False
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        '--------- Controle -----
        CaracteristicasBindingSource.CurrencyManager.CancelCurrentEdit()
        ' Button2 makes No the default answer.
        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' A row with a blank sigla closes the form instead of deleting anything.
            If Convert.ToString(CaracteristicasDataGridView.CurrentRow.Cells(0).Value) = "" Then
                Me.Close()
                Exit Sub
            End If

            Try
                ' A new row exists only in the grid, so no SQL is sent for it.
                If Not CaracteristicasDataGridView.CurrentRow.IsNewRow Then
                    MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                    ' OLE DB binds "?" placeholders by position, so the parameter name added below
                    ' does not matter.
                    Dim Sql As String = "delete * from caracteristicas where sigla=?"
                    MyConnection.Open()
                    Using Cmd As New OleDbCommand(Sql, MyConnection)
                        Cmd.Parameters.AddWithValue("@sigla", Convert.ToString(CaracteristicasDataGridView.CurrentRow.Cells(0).Value))
                        Cmd.ExecuteNonQuery()
                        MessageBox.Show("Registro excluído com sucesso!!!")
                        MyConnection.Close()
                    End Using
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                ' This runs even when Open or the query throws.
                If MyConnection IsNot Nothing Then MyConnection.Dispose()
            End Try
        Else
            ' Answering No closes the form rather than just cancelling.
            Me.Close()
        End If


    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form first, then the other forms through their default instances.
        Me.Close()

        '----------Rotina para fechar os formulários ao clicar no botão MENU -----------
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        cantos.Close()
        subespecies.Close()
        despesas.Close()
        vendas.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub
End Class
End Namespace
