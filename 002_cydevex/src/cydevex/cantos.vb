' Maintains the cantos table through a data-bound grid and navigator, filled from the dataset's
' table adapter when the form loads. Adding a row hides the navigator's movement, add and delete
' buttons, and Save shows them again after it tries to write. Saving goes through the dataset and
' TableAdapterManager. Deleting bypasses the dataset and runs its own parameterised DELETE against
' the Access file next to the executable.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class cantos
    ''' <summary>
    ''' Created anew for each delete and disposed in that delete's Finally, so it holds no open
    ''' connection between clicks.
    ''' </summary>
    Dim MyConnection As OleDbConnection

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub cantos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CantosTableAdapter.Fill(Me.bdccpDataSet.cantos)

    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Drops pending edits on the current row. The navigator is then hidden, so the user stays
        ' on this row until Save brings the buttons back.
        CantosBindingSource.CurrencyManager.CancelCurrentEdit()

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
    End Sub

    Private Sub CantosBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CantosBindingNavigatorSaveItem.Click
        Try
            Me.Validate()
            ' The first cell is the key. A Nothing value throws on ToString, and the Catch below
            ' reports it as an error message.
            If CantosDataGridView.CurrentRow.Cells(0).Value.ToString.Trim = "" Then
                MsgBox("Campo de preenchimento obrigatório.", MsgBoxStyle.Information, "Erro")
            Else
                CantosBindingSource.EndEdit()
                ' Writes every pending change in bdccpDataSet, not only the current row.
                TableAdapterManager.UpdateAll(Me.bdccpDataSet)
                MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

        ' Runs after the Try whether the save succeeded, was refused for a blank key, or threw, so
        ' the navigator is always restored.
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
    End Sub

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        ' Discards uncommitted edits on the row before asking for confirmation.
        CantosBindingSource.CurrencyManager.CancelCurrentEdit()
        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            With CantosDataGridView
                ' Concatenating with "" turns a Nothing key into "", so an empty key closes the
                ' form instead of deleting.
                If .CurrentRow.Cells(0).Value & "" = "" Then
                    Me.Close()
                    Exit Sub
                Else
                    Try
                        ' A grid's new-row placeholder is not in the database, so nothing is sent
                        ' for it.
                        If .CurrentRow.IsNewRow = False Then

                            Dim Cmd As OleDbCommand = Nothing
                            MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                            ' OleDb binds by position, so the single ? takes the first parameter
                            ' added, whatever its name.
                            Dim strSQL As String = "delete * from cantos where cantos=?"
                            Try
                                MyConnection.Open()
                                Cmd = New OleDbCommand(strSQL, MyConnection)
                                Cmd.Parameters.AddWithValue("@cantos", .CurrentRow.Cells(0).Value & "")
                                Cmd.ExecuteNonQuery()
                                MessageBox.Show("Registro excluído com sucesso!!!")
                            Finally
                                MyConnection.Close()
                                If Cmd IsNot Nothing Then Cmd.Dispose()
                                MyConnection.Dispose()
                            End Try
                        End If
                    Catch Err As Exception
                        MessageBox.Show(Err.Message)
                    End Try
                End If
            End With
        Else
            ' Answering No also closes this form.
            Me.Close()
        End If
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        'FECHAR PROGRAMA
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form, then each listed form through its default instance.
        Me.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        subespecies.Close()
        caracteristicas.Close()
        despesas.Close()
        vendas.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub
End Class
End Namespace
