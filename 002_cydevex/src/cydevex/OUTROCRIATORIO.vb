' Maintains a grid of birds from the outrocriatorio table in the bdccp.mdb Access database, which
' sits in the application's startup folder. On load the typed dataset is filled. Saving first
' normalises the anilha value and checks it against the plantel table. It then validates the
' required fields and writes every pending change through the TableAdapterManager. Adding a row
' hides the navigator's movement and edit buttons until a save restores them. Deleting runs a
' direct SQL delete keyed on the anilha column.
Imports System.Data.OleDb
Namespace CYDEVEX
Public Class outrocriatorio
    ''' <summary>
    ''' The save handler opens this shared connection only for the plantel lookup. The delete
    ''' handler builds its own connection instead.
    ''' </summary>
    Dim MyConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
    Dim Leitor As OleDbDataReader
    ''' <summary>
    ''' Set to 1 when the plantel lookup finds a row, and reset to 0 once that duplicate has been
    ''' reported, so the next save starts clean.
    ''' </summary>
    Dim duplicidade As Integer = 0
    ''' <summary>
    ''' Holds the index returned by BindingSource.Find, where -1 means no row matched.
    ''' </summary>
    Dim varAnilhaDuplicidade As Integer
    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub outrocriatorio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loads the outrocriatorio rows into the dataset that the grid and binding source display.
        Me.OutrocriatorioTableAdapter.Fill(Me.BdccpDataSet.outrocriatorio)
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form and then each listed form instance.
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
        subespecies.Close()
        sobre.Close()
    End Sub

    Private Sub OutrocriatorioDataGridView_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles OutrocriatorioDataGridView.CellEndEdit
        If e.ColumnIndex = 0 Then
            ' Column 0 holds the anilha, normalised by trimming, removing inner spaces and
            ' uppercasing before the search. For example, " ab 12 " is searched as "AB12".
            varAnilhaDuplicidade = OutrocriatorioBindingSource.Find("anilha", OutrocriatorioDataGridView.CurrentRow.Cells(0).Value.ToString.Trim.Replace(" ", "").ToUpper)
            If varAnilhaDuplicidade <> -1 Then
                MessageBox.Show("Anilha já esta cadastrada", "Duplicidade", MessageBoxButtons.OK)
                OutrocriatorioDataGridView.CancelEdit()
                ' On a match, the cell edit is cancelled and the whole form closes.
                Me.Close()
            End If
        End If
    End Sub

    Private Sub OutrocriatorioBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutrocriatorioBindingNavigatorSaveItem.Click
        ' Moving the current cell to column 0 of the same row ends any cell edit in progress, so
        ' the values read below include what was just typed.
        OutrocriatorioDataGridView.CurrentCell = OutrocriatorioDataGridView.Item(0, OutrocriatorioDataGridView.CurrentCell.RowIndex)


        ' Columns 0, 3 and 5 get the same normalisation as in CellEndEdit. The anilha must be
        ' normalised before it is used as the plantel lookup parameter.
        If OutrocriatorioDataGridView.CurrentRow.Cells(0).Value.ToString.Trim <> "" Then
            OutrocriatorioDataGridView.CurrentRow.Cells(0).Value = OutrocriatorioDataGridView.CurrentRow.Cells(0).Value.Trim.Replace(" ", "").ToUpper
        End If
        If OutrocriatorioDataGridView.CurrentRow.Cells(3).Value.ToString.Trim <> "" Then
            OutrocriatorioDataGridView.CurrentRow.Cells(3).Value = OutrocriatorioDataGridView.CurrentRow.Cells(3).Value.Trim.Replace(" ", "").ToUpper
        End If
        If OutrocriatorioDataGridView.CurrentRow.Cells(5).Value.ToString.Trim <> "" Then
            OutrocriatorioDataGridView.CurrentRow.Cells(5).Value = OutrocriatorioDataGridView.CurrentRow.Cells(5).Value.Trim.Replace(" ", "").ToUpper
        End If

        Dim consulta As String
        consulta = "SELECT anilha FROM plantel WHERE anilha = ?"

        Dim oleDbcom As New OleDbCommand(consulta, MyConnection)
        ' OleDb binds parameters by position, so the "?" name here is only a placeholder.
        oleDbcom.Parameters.AddWithValue("?", OutrocriatorioDataGridView.CurrentRow.Cells(0).Value)
        MyConnection.Open()
        Try
            Leitor = oleDbcom.ExecuteReader
            If Leitor.HasRows Then
                duplicidade = 1
                Leitor.Close()
            Else
                Leitor.Close()
            End If
        Finally
            ' Closing in Finally keeps the shared connection from being left open if the reader
            ' throws.
            MyConnection.Close()
        End Try

        If duplicidade = 1 Then

            MsgBox("Anilha já cadastrada no cadastro do PLANTEL", vbInformation, "Erro")
            ' Refilling the table discards the unsaved grid changes, including the conflicting
            ' row.
            OutrocriatorioTableAdapter.Fill(BdccpDataSet.outrocriatorio)
            duplicidade = 0

        Else

            Try
                Me.Validate()
                OutrocriatorioBindingSource.EndEdit()
                If OutrocriatorioDataGridView.CurrentRow.Cells(0).Value.ToString.Trim = "" Then
                    MsgBox("Anilha do pássaro é de preenchimento obrigatório", vbInformation, "Erro")
                Else
                    If OutrocriatorioDataGridView.CurrentRow.Cells(1).Value.ToString.Trim = "" Then
                        MsgBox("Nome do pássaro é de preenchimento obrigatório", vbInformation, "Erro")
                    Else
                        ' VB evaluates And before Or, so this reads as empty Or (not "F" And not
                        ' "M"). Only a trimmed "F" or "M" passes, and the check is case-sensitive,
                        ' so "m" is rejected.
                        If OutrocriatorioDataGridView.CurrentRow.Cells(2).Value.ToString.Trim = "" _
                        Or OutrocriatorioDataGridView.CurrentRow.Cells(2).Value.ToString.Trim <> "F" _
                        And OutrocriatorioDataGridView.CurrentRow.Cells(2).Value.ToString.Trim <> "M" Then
                            MsgBox("Sexo do Pássaro incorreto ou vazio", vbInformation, "Erro")
                        Else

                            ' UpdateAll writes every pending insert, update and delete in the
                            ' dataset, not just the current row.
                            Me.TableAdapterManager.UpdateAll(Me.BdccpDataSet)
                            MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' Restores the navigator items hidden by the add-new handler, even when validation
            ' failed above. After a plantel duplicate they stay hidden.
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

        End If

    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Discards any pending edit and hides navigation, so the user stays on the new row until
        ' saving brings the buttons back.
        OutrocriatorioBindingSource.CurrencyManager.CancelCurrentEdit()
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

    Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorDeleteItem.Click
        OutrocriatorioBindingSource.CurrencyManager.CancelCurrentEdit()

        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Dim str As String
            ' A row with an empty anilha is not deleted, and the form is closed instead.
            If OutrocriatorioDataGridView.CurrentRow.Cells(0).Value = "" Then
                Me.Close()
                Exit Sub
            End If
            Try

                ' The grid's placeholder new row has no database record, so it is skipped.
                If OutrocriatorioDataGridView.CurrentRow.IsNewRow = False Then
                    Dim conexaoExclusao As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                    ' Removes every outrocriatorio row with this anilha directly in the database.
                    ' This handler does not refill the dataset afterwards.
                    str = "delete * from outrocriatorio where anilha=?"
                    Dim command As New OleDbCommand(str, conexaoExclusao)
                    Try
                        conexaoExclusao.Open()
                        command.Parameters.AddWithValue("?", OutrocriatorioDataGridView.CurrentRow.Cells(0).Value)
                        command.ExecuteNonQuery()
                        MessageBox.Show("Registro excluído com sucesso!!!")
                    Finally
                        conexaoExclusao.Close()
                        command.Dispose()
                        conexaoExclusao.Dispose()
                    End Try
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            ' Answering No also closes the form.
            Me.Close()
        End If
    End Sub

End Class
End Namespace
