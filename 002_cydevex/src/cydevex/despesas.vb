' Manages a ledger of income and expense entries kept in the despesas table of a local Access
' file, shown in a data-bound grid. Loading and the refresh button colour each row by its type and
' show the entry total, the exit total and their difference. Saving checks the current row's four
' cells before the dataset writes back, and adding hides the navigator buttons until a save shows
' them again. Deleting and the date-range total skip the dataset and run SQL directly, each
' building its own connection in the shared MyConnection field.
Imports System.Data.OleDb

Namespace CYDEVEX
Public Class despesas

    ''' <summary>
    ''' Shared by the delete and date-range handlers, which each assign a new connection on every
    ''' click, so none stays open between clicks.
    ''' </summary>
    Dim MyConnection As OleDbConnection
    ''' <summary>
    ''' Holds the reader from the latest date-range query; the Finally there closes it whenever it
    ''' is not Nothing.
    ''' </summary>
    Dim Leitor As OleDbDataReader

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        Dim resposta As Integer
        resposta = MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resposta = DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Closes this form and then each of the other forms listed, through their default instances.
    ''' </summary>
    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        Me.Close()
        cantos.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        subespecies.Close()
        caracteristicas.Close()
        vendas.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub

    Private Sub despesas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fill must come first because the totals loop reads the grid rows bound to this table.
        Me.DespesasTableAdapter.Fill(Me.BdccpDataSet.despesas)
        Dim valorE As Decimal
        Dim valorS As Decimal
        Dim objLinha As DataGridViewRow

        ' Column 2 holds the type and column 3 the value; only the exact texts "Entrada" and
        ' "Saida" are summed and coloured, and any other type is left out of both totals.
        For Each objLinha In DespesasDataGridView.Rows
            If objLinha.Cells.Item(2).Value = "Entrada" Then
                valorE += objLinha.Cells.Item(3).Value
                ' DefaultCellStyle colours the whole row: light blue marks an entry, light red an
                ' exit.
                Dim dgvS As DataGridViewCellStyle = DespesasDataGridView.Rows(objLinha.Index).DefaultCellStyle
                dgvS.BackColor = Color.FromArgb(235, 245, 252)
            End If
            If objLinha.Cells.Item(2).Value = "Saida" Then
                valorS += objLinha.Cells.Item(3).Value
                Dim dgvS As DataGridViewCellStyle = DespesasDataGridView.Rows(objLinha.Index).DefaultCellStyle
                dgvS.BackColor = Color.FromArgb(252, 235, 235)
            End If
        Next

        Me.lb_totalE.Text = "Total Entrada: " & FormatCurrency(valorE, 2)
        Me.lb_totalS.Text = "Total Saída: " & FormatCurrency(valorS, 2)

        ' Zero counts as non-negative; e.g. entries 100 and exits 30 give a blue 70, while exits
        ' 150 give a red -50.
        If valorE - valorS >= 0 Then
            Me.lb_total.ForeColor = Color.Blue
            Me.lb_total.Text = "Total Geral: " & FormatCurrency(valorE - valorS, 2)
        Else
            Me.lb_total.ForeColor = Color.Red
            Me.lb_total.Text = "Total Geral: " & FormatCurrency(valorE - valorS, 2)
        End If
    End Sub

    Private Sub DespesasBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DespesasBindingNavigatorSaveItem.Click
        Try
            ' Validate pushes the value being typed in the focused cell into the grid, so the
            ' checks below see it.
            Me.Validate()
            ' Date, description, type and value are checked in that order, and only the first
            ' empty one is reported; a Nothing cell makes ToString throw, which the Catch shows as
            ' a message.
            If DespesasDataGridView.CurrentRow.Cells(0).Value.ToString.Trim = "" Then
                MsgBox("Data é de preenchimento obrigatório.", MsgBoxStyle.Information, "Erro")
            Else
                If DespesasDataGridView.CurrentRow.Cells(1).Value.ToString.Trim = "" Then
                    MsgBox("Descrição é de preenchimento obrigatório.", MsgBoxStyle.Information, "Erro")
                Else
                    If DespesasDataGridView.CurrentRow.Cells(2).Value.ToString.Trim = "" Then
                        MsgBox("Tipo é de preenchimento obrigatório.", MsgBoxStyle.Information, "Erro")
                    Else
                        If DespesasDataGridView.CurrentRow.Cells(3).Value.ToString.Trim = "" Then
                            MsgBox("Valor é de preenchimento obrigatório.", MsgBoxStyle.Information, "Erro")
                        Else
                            ' EndEdit commits the current item into the dataset so UpdateAll finds
                            ' it as a change to write.
                            Me.DespesasBindingSource.EndEdit()
                            Me.TableAdapterManager.UpdateAll(Me.BdccpDataSet)
                            MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    End If

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs after success, a failed check or an exception alike, restoring the buttons that
        ' adding hid.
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

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' Drops any pending edit on the current item, then hides the navigation, add and delete
        ' buttons so the only way back is the save button.
        DespesasBindingSource.CurrencyManager.CancelCurrentEdit()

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
        ' Drops any pending edit so the confirmation and the delete both read the row's stored
        ' values; answering No closes the form.
        DespesasBindingSource.CurrencyManager.CancelCurrentEdit()
        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' A row whose date cell is empty, Nothing or DBNull closes the form instead of deleting.
            ' Appending "" turns Nothing and DBNull into "".
            If DespesasDataGridView.CurrentRow.Cells(0).Value & "" = "" Then
                Me.Close()
            Else

                Try
                    ' The grid's placeholder new row has no record, so nothing is deleted and no
                    ' message is shown.
                    If Not DespesasDataGridView.CurrentRow.IsNewRow Then
                        ' The database is bdccp.mdb in the program's startup folder, opened
                        ' through the Jet 4.0 provider.
                        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")

                        ' The table has no key, so deletion matches on the calendar day, the
                        ' description, the type and the value: only rows equal to the current row in
                        ' all four are removed with it. Formatting both sides as DD/MM/YYYY drops any
                        ' time part before comparing.
                        Dim Comando_SQL As String = "delete * from despesas " & "where format(data, 'DD/MM/YYYY')=format(?, 'DD/MM/YYYY')" & " AND descricao=? AND tipo=? AND valor=?"

                        MyConnection.Open()

                        Using Comando As New OleDbCommand(Comando_SQL, MyConnection)
                            ' OLE DB binds the ? markers by position and ignores the names, so these
                            ' Adds must stay in the order the markers appear in the SQL.
                            Comando.Parameters.Add("@data", OleDbType.Date).Value = CDate(DespesasDataGridView.CurrentRow.Cells(0).Value)
                            ' AddWithValue takes its OLE DB type from the runtime type of the cell
                            ' value.
                            Comando.Parameters.AddWithValue("@descricao", DespesasDataGridView.CurrentRow.Cells(1).Value)
                            Comando.Parameters.AddWithValue("@tipo", DespesasDataGridView.CurrentRow.Cells(2).Value)
                            Comando.Parameters.AddWithValue("@valor", DespesasDataGridView.CurrentRow.Cells(3).Value)

                            ' The count of deleted rows is not checked, so the message below
                            ' appears even when no row matched.
                            Comando.ExecuteNonQuery()

                            MessageBox.Show("Registro excluído com sucesso!!!")

                            MyConnection.Close()
                        End Using
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                Finally
                    ' Dispose here also covers the path where an exception skipped the Close
                    ' inside the Using.
                    If MyConnection IsNot Nothing Then MyConnection.Dispose()
                End Try
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Button_atualiza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_atualiza.Click
        ' Same totals and colours as on load, but read from the grid as it stands, including
        ' unsaved edits, without reloading.
        Dim valorE As Decimal
        Dim valorS As Decimal
        Dim objLinha As DataGridViewRow

        For Each objLinha In DespesasDataGridView.Rows
            If objLinha.Cells.Item(2).Value = "Entrada" Then
                valorE += objLinha.Cells.Item(3).Value
                Dim dgvS As DataGridViewCellStyle = DespesasDataGridView.Rows(objLinha.Index).DefaultCellStyle
                dgvS.BackColor = Color.FromArgb(235, 245, 252)
            End If
            If objLinha.Cells.Item(2).Value = "Saida" Then
                valorS += objLinha.Cells.Item(3).Value
                Dim dgvS As DataGridViewCellStyle = DespesasDataGridView.Rows(objLinha.Index).DefaultCellStyle
                dgvS.BackColor = Color.FromArgb(252, 235, 235)
            End If
        Next

        Me.lb_totalE.Text = "Total Entrada: " & FormatCurrency(valorE, 2)
        Me.lb_totalS.Text = "Total Saída: " & FormatCurrency(valorS, 2)

        If valorE - valorS >= 0 Then
            Me.lb_total.ForeColor = Color.Blue
            Me.lb_total.Text = "Total Geral: " & FormatCurrency(valorE - valorS, 2)
        Else
            Me.lb_total.ForeColor = Color.Red
            Me.lb_total.Text = "Total Geral: " & FormatCurrency(valorE - valorS, 2)
        End If
    End Sub

    Private Sub Button_dts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_dts.Click
        Dim valorE, valorS As Decimal
        ' InputBox returns an empty string on Cancel, which the check below reports as a missing
        ' date; Object makes the Replace calls late-bound.
        Dim Dt_i As Object = InputBox("Informe a data Inicial:" & vbLf & "DD/MM/AAAA", "Total de despesas entre datas")
        Dim Dt_f As Object = InputBox("Informe a data Final:" & vbLf & "DD/MM/AAAA", "Total de despesas entre datas")


        ' Replace removes spaces, so input made only of spaces also counts as missing.
        If Dt_i.Replace(" ", "") = "" Or Dt_f.Replace(" ", "") = "" Then 'verifica se tem e não é só espaço
            MessageBox.Show("Data não Informada")
        Else
            ' IsDate and CDate both parse with the current culture's date order, so whatever
            ' passes here also converts below.
            If Not IsDate(Dt_i) Or Not IsDate(Dt_f) Then
                MessageBox.Show("Data incorreta")
            Else

                MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                ' Both bounds are inclusive; only the type and value columns are read, so the
                ' formatted date column goes unused.
                Dim Comando_SQL As String = "SELECT format(data, 'DD/MM/YYYY'), descricao, tipo, valor from despesas " & "WHERE data >= ? AND data <= ?"
                Dim Comando As New OleDbCommand(Comando_SQL, MyConnection)
                Comando.Parameters.Add("@dt_i", OleDbType.Date).Value = CDate(Dt_i)
                Comando.Parameters.Add("@dt_f", OleDbType.Date).Value = CDate(Dt_f)
                Try
                    MyConnection.Open()
                    Leitor = Comando.ExecuteReader
                    ' For example, entries 200 and 50 with an exit of 80 in range give a total of
                    ' 170; a Null type or value makes GetString or GetDecimal throw, and the Catch
                    ' reports it.
                    While Leitor.Read
                        If Leitor.GetString(2) = "Entrada" Then
                            valorE = valorE + Leitor.GetDecimal(3)
                        End If
                        If Leitor.GetString(2) = "Saida" Then
                            valorS = valorS + Leitor.GetDecimal(3)
                        End If
                    End While
                    Leitor.Close()
                    MyConnection.Close()
                    MessageBox.Show("Total Geral: " & FormatCurrency(valorE - valorS, 2))
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                Finally
                    ' Closing again is harmless when the try block already closed the reader and
                    ' the connection, and on error it releases them.
                    If Leitor IsNot Nothing Then Leitor.Close()
                    MyConnection.Close()
                End Try

            End If
        End If
    End Sub

End Class
End Namespace
