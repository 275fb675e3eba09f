' Windows Forms screen for editing subspecies records bound to a typed dataset. On load a table
' adapter fills the subespecies table, the grid and binding navigator edit it, and saving sends
' the dataset's changes through a table adapter manager. Adding a record hides the navigator's
' movement, add and delete controls, and only the save handler shows them again. Deleting skips
' the dataset and runs a parameterized SQL delete against the Access file in the startup folder.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class subespecies

    ''' <summary>
    ''' Created anew for each delete and disposed at its end, so it holds an open connection only
    ''' during that call.
    ''' </summary>
    Private MyConnection As OleDbConnection

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub subespecies_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SubespeciesTableAdapter.Fill(Me.bdccpDataSet.subespecies)

    End Sub
    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Drops any pending edit on the current item before the navigator controls are hidden.
        SubespeciesBindingSource.CurrencyManager.CancelCurrentEdit()

        ' With these hidden the user stays on the new row until the save handler makes them
        ' visible again.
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

    Private Sub SubespeciesBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubespeciesBindingNavigatorSaveItem.Click
        Try

            Me.Validate()

            ' Column 0 holds the scientific name and column 1 the common name. If either is blank
            ' after trimming, nothing is written, though the navigator is still restored below.
            If SubespeciesDataGridView.CurrentRow.Cells(0).Value.ToString().Trim = "" Then
                MsgBox("Você precisa informar o Nome Científico", MsgBoxStyle.Information, "Erro")
            ElseIf SubespeciesDataGridView.CurrentRow.Cells(1).Value.ToString().Trim = "" Then
                MsgBox("Você precisa informar o Nome Comum", MsgBoxStyle.Information, "Erro")
            Else

                ' Commits the grid's in-progress edit into the dataset row; without it UpdateAll
                ' would not see the pending change.
                Me.SubespeciesBindingSource.EndEdit()


                Me.TableAdapterManager.UpdateAll(Me.bdccpDataSet)

                MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As System.Exception
            MsgBox(ex.Message)

        End Try

        ' Runs after every save attempt, whether it passed, failed validation or threw.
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
        ' Discards an unsaved edit or new row before asking for confirmation.
        SubespeciesBindingSource.CurrencyManager.CancelCurrentEdit()

        Dim resposta As DialogResult = MessageBox.Show("Confirma a exclusão do registro atual ? ", _
                                                      "Excluir Registro", MessageBoxButtons.YesNo, _
                                                      MessageBoxIcon.Question, _
                                                      MessageBoxDefaultButton.Button2)

        If resposta = Windows.Forms.DialogResult.Yes Then
            ' Appending an empty string turns a missing value into "", so a row without a
            ' scientific name closes the form instead of deleting.
            If SubespeciesDataGridView.CurrentRow.Cells(0).Value & "" = "" Then
                Me.Close()
            Else
                Try
                    If Not SubespeciesDataGridView.CurrentRow.IsNewRow Then
                        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")

                        ' The OleDb placeholder is positional. The name given when adding the
                        ' parameter is not used for matching, and every row with that scientific
                        ' name is removed.
                        Dim str As String = "delete * from subespecies where nome_cientifico=?"

                        MyConnection.Open()

                        Dim command As New OleDb.OleDbCommand(str, MyConnection)
                        Try
                            command.Parameters.AddWithValue("?", SubespeciesDataGridView.CurrentRow.Cells(0).Value)
                            command.ExecuteNonQuery()

                            MessageBox.Show("Registro excluído com sucesso!!!")

                        Finally
                            ' Closes and disposes even when ExecuteNonQuery throws; the exception
                            ' then reaches the outer Catch and is shown.
                            MyConnection.Close()
                            command.Dispose()
                            MyConnection.Dispose()
                        End Try

                    End If
                Catch ex As System.Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message)
                End Try
            End If
        Else
            ' Answering No closes the whole form rather than just cancelling the delete.
            Me.Close()
        End If
    End Sub

    Private Sub bt_sair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Ends the entire application, not only this form.
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form and then each listed form through its default instance.
        Me.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        cantos.Close()
        caracteristicas.Close()
        despesas.Close()
        vendas.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub
End Class
End Namespace
