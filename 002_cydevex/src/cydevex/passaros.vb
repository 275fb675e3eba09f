Imports System.Data.OleDb
Imports System.IO

Namespace CYDEVEX
''' <summary>
''' Bird record screen bound to the plantel table and keyed by anilha. The photo is kept in the foto
''' column as the bytes of the chosen image file.
''' </summary>
Public Class passaros
    ''' <summary>
    ''' Used only by the delete handler, which creates, opens and disposes a connection on each
    ''' delete.
    ''' </summary>
    Dim MyConnection As OleDbConnection

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub passaros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists of the combos come from the subespecies, caracteristicas and cantos tables.
        Me.SubespeciesTableAdapter.Fill(Me.bdccpDataSet.subespecies)
        Me.CaracteristicasTableAdapter.Fill(Me.bdccpDataSet.caracteristicas)
        Me.CantosTableAdapter.Fill(Me.bdccpDataSet.cantos)
        ' Only non-NULL common names go into the subspecies list; the combo holds plain text, not
        ' bound rows.
        For Each linha As bdccpDataSet.subespeciesRow In Me.bdccpDataSet.subespecies
            If Not linha.Isnome_comumNull Then SubespecieComboBox.Items.Add(linha.nome_comum)
        Next
        For Each linha As bdccpDataSet.caracteristicasRow In Me.bdccpDataSet.caracteristicas
            If Not linha.IssiglaNull Then
                ' The same list of acronyms from caracteristicas goes into each of these eight
                ' combos, one item for each non-NULL sigla.
                For Each combo As ComboBox In New ComboBox() {F_temperamentoComboBox, F_aptidao_maternaComboBox, F_facilidade_copulaComboBox, M_vozComboBox, M_andamentoComboBox, M_melodiaComboBox, RepeticaoComboBox, FibraComboBox}
                    combo.Items.Add(linha.sigla)
                Next
            End If
        Next
        For Each linha As bdccpDataSet.cantosRow In Me.bdccpDataSet.cantos
            ' Only non-NULL song names are offered in the song combo.
            If Not linha.IscantosNull Then M_cantoComboBox.Items.Add(linha.cantos)
        Next
        ' The reports and totals list a bird as still in the flock when cedido_nome and
        ' saida_motivo are empty text, so a new bird starts with empty text there, not NULL.
        Me.bdccpDataSet.plantel.adquirido_nomeColumn.DefaultValue = ""
        Me.bdccpDataSet.plantel.cedido_nomeColumn.DefaultValue = ""
        Me.bdccpDataSet.plantel.saida_motivoColumn.DefaultValue = ""
        ' The defaults are set before any row is added, so every new row entered on this screen
        ' gets them.
        Me.PlantelTableAdapter.Fill(Me.bdccpDataSet.plantel)
        ' Shows the photo of the row that is current after the fill;
        ' PlantelBindingSource_CurrentChanged handles later moves.
        MostraFoto()
    End Sub

    Private Sub PlantelBindingSource_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlantelBindingSource.CurrentChanged
        MostraFoto()
    End Sub

    ''' <summary>
    ''' Shows the photo of the current bird, or nothing when it has none.
    ''' </summary>
    Private Sub MostraFoto()
        ' TryCast gives Nothing when the table is empty and no row is current.
        Dim atual As DataRowView = TryCast(PlantelBindingSource.Current, DataRowView)
        ' The old image is taken off the PictureBox before it is disposed, so the box never holds
        ' a disposed image.
        Dim anterior As Image = FotoPictureBox.Image
        FotoPictureBox.Image = Nothing
        If anterior IsNot Nothing Then anterior.Dispose()
        ' A NULL foto leaves the box empty.
        If atual IsNot Nothing AndAlso Not IsDBNull(atual("foto")) Then
            ' Image.FromStream needs its stream to stay open for as long as the image lives.
            ' Copying it into a new Bitmap lets the Using close the stream while the copy stays on
            ' screen.
            Using ms As New MemoryStream(CType(atual("foto"), Byte()))
                FotoPictureBox.Image = New Bitmap(Image.FromStream(ms))
            End Using
        End If
    End Sub

    Private Sub bt_foto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_foto.Click
        Dim atual As DataRowView = TryCast(PlantelBindingSource.Current, DataRowView)
        If atual Is Nothing Then Exit Sub
        Dim Abrir_Foto As New OpenFileDialog
        Abrir_Foto.Filter = "Imagem (*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        Abrir_Foto.Title = "Selecione a foto do pássaro"
        Abrir_Foto.CheckFileExists = True
        If Abrir_Foto.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The file must be an image: it is opened as one before its bytes are kept.
                Using teste As Image = Image.FromFile(Abrir_Foto.FileName)
                End Using
                ' The file's bytes are kept in the row as they are, in the file's own format. They
                ' reach the database only when the save button runs UpdateAll.
                atual("foto") = File.ReadAllBytes(Abrir_Foto.FileName)
                MostraFoto()
            Catch ex As Exception
                ' When a file cannot be read or opened as an image, the row's photo stays
                ' unchanged.
                MessageBox.Show("Arquivo de imagem inválido: " & ex.Message, "Foto", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub bt_limpafoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_limpafoto.Click
        Dim atual As DataRowView = TryCast(PlantelBindingSource.Current, DataRowView)
        If atual Is Nothing Then Exit Sub
        ' DBNull empties the column in the row; like a new photo, this is written only on the next
        ' save.
        atual("foto") = DBNull.Value
        MostraFoto()
    End Sub

    Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BindingNavigatorAddNewItem.Click
        ' The handler then hides the navigation, add and delete items so the user stays on the row
        ' being entered; the save handler shows them again.
        Me.PlantelBindingSource.CurrencyManager.CancelCurrentEdit()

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

    Private Sub PlantelBindingNavigatorSaveItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlantelBindingNavigatorSaveItem.Click
        Try
            ' Validate pushes the values typed into the bound controls into the current row before
            ' the checks and the save.
            Me.Validate()
            ' The two required fields are checked on the text boxes. When one is blank, nothing is
            ' saved and focus moves to that box.
            If AnilhaTextBox.Text.Trim = "" Then
                MessageBox.Show("Você precisa informar a Anilha", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                AnilhaTextBox.Focus()
            ElseIf NomeTextBox.Text.Trim = "" Then
                MessageBox.Show("Você precisa informar o Nome", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                NomeTextBox.Focus()
            Else
                ' EndEdit commits the pending edit to the plantel table first, so UpdateAll sees
                ' the row as changed. UpdateAll then writes the changed rows of every table in the
                ' dataset through their adapters.
                Me.PlantelBindingSource.EndEdit()
                Me.TableAdapterManager.UpdateAll(Me.bdccpDataSet)
                MessageBox.Show("Gravado com Sucesso...", "Gravação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' These lines run after the Try, so the navigator items come back whether the save
        ' succeeded, stopped on a blank field or failed.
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
        ' Pending edits of the current row are dropped before the question is asked.
        Me.PlantelBindingSource.CurrencyManager.CancelCurrentEdit()
        If MessageBox.Show("Confirma a exclusão do registro atual ? ", "Excluir Registro", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Try
                ' The database is the bdccp.mdb file next to the executable, opened with the Jet
                ' 4.0 OLE DB provider.
                MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                ' OLE DB binds ? placeholders by position, so the single parameter added below
                ' fills it whatever its name. Its value is the ring shown in AnilhaTextBox.
                Dim Sql As String = "delete * from plantel where anilha=?"
                Dim MyCommand As OleDbCommand
                MyConnection.Open()
                MyCommand = New OleDbCommand(Sql, MyConnection)
                MyCommand.Parameters.AddWithValue("?", AnilhaTextBox.Text)
                MyCommand.ExecuteNonQuery()
                MessageBox.Show("Registro excluído com sucesso!!!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                MyConnection.Close()
                MyCommand.Dispose()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                ' The Finally disposes the connection whether the delete worked or threw.
                If MyConnection IsNot Nothing Then MyConnection.Dispose()
            End Try
        Else
            ' Answering No closes this screen instead of staying on it.
            Me.Close()
        End If
    End Sub

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        Me.Close()
        pdf.Close()
        pessoas.Close()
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
