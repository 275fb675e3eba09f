Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class outrocriatorio
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(outrocriatorio))
        Me.bt_sair = New System.Windows.Forms.Button
        Me.bt_menu = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BdccpDataSet = New CYDEVEX.bdccpDataSet
        Me.OutrocriatorioBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OutrocriatorioTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.outrocriatorioTableAdapter
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
        Me.OutrocriatorioBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.OutrocriatorioBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.OutrocriatorioDataGridView = New CYDEVEX.BoundDataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sexo = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        CType(Me.BdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutrocriatorioBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OutrocriatorioBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutrocriatorioBindingNavigator.SuspendLayout()
        CType(Me.OutrocriatorioDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bt_sair
        '
        Me.bt_sair.Location = New System.Drawing.Point(8, 464)
        Me.bt_sair.Name = "bt_sair"
        Me.bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.bt_sair.TabIndex = 58
        Me.bt_sair.Text = "Sair"
        Me.bt_sair.UseVisualStyleBackColor = True
        '
        'bt_menu
        '
        Me.bt_menu.Location = New System.Drawing.Point(8, 439)
        Me.bt_menu.Name = "bt_menu"
        Me.bt_menu.Size = New System.Drawing.Size(75, 23)
        Me.bt_menu.TabIndex = 57
        Me.bt_menu.Text = "Menu"
        Me.bt_menu.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SobreToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(778, 24)
        Me.MenuStrip1.TabIndex = 59
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SobreToolStripMenuItem
        '
        Me.SobreToolStripMenuItem.Name = "SobreToolStripMenuItem"
        Me.SobreToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.SobreToolStripMenuItem.Text = "&Sobre..."
        '
        'BdccpDataSet
        '
        Me.BdccpDataSet.DataSetName = "bdccpDataSet"
        Me.BdccpDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'OutrocriatorioBindingSource
        '
        Me.OutrocriatorioBindingSource.DataMember = "outrocriatorio"
        Me.OutrocriatorioBindingSource.DataSource = Me.BdccpDataSet
        '
        'OutrocriatorioTableAdapter
        '
        Me.OutrocriatorioTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.cantosTableAdapter = Nothing
        Me.TableAdapterManager.caracteristicasTableAdapter = Nothing
        Me.TableAdapterManager.despesasTableAdapter = Nothing
        Me.TableAdapterManager.doencasTableAdapter = Nothing
        Me.TableAdapterManager.nfTableAdapter = Nothing
        Me.TableAdapterManager.outrocriatorioTableAdapter = Me.OutrocriatorioTableAdapter
        Me.TableAdapterManager.pessoasTableAdapter = Nothing
        Me.TableAdapterManager.plantelTableAdapter = Nothing
        Me.TableAdapterManager.reproducaoTableAdapter = Nothing
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'OutrocriatorioBindingNavigator
        '
        Me.OutrocriatorioBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.OutrocriatorioBindingNavigator.BindingSource = Me.OutrocriatorioBindingSource
        Me.OutrocriatorioBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.OutrocriatorioBindingNavigator.CountItemFormat = "de {0}"
        Me.OutrocriatorioBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.OutrocriatorioBindingNavigator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.OutrocriatorioBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.OutrocriatorioBindingNavigatorSaveItem})
        Me.OutrocriatorioBindingNavigator.Location = New System.Drawing.Point(0, 510)
        Me.OutrocriatorioBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.OutrocriatorioBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.OutrocriatorioBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.OutrocriatorioBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.OutrocriatorioBindingNavigator.Name = "OutrocriatorioBindingNavigator"
        Me.OutrocriatorioBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.OutrocriatorioBindingNavigator.Size = New System.Drawing.Size(778, 25)
        Me.OutrocriatorioBindingNavigator.TabIndex = 60
        Me.OutrocriatorioBindingNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorAddNewItem.Image = CType(resources.GetObject("BindingNavigatorAddNewItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorAddNewItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorAddNewItem.Text = "Clique para inserir um novo registro"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(38, 22)
        Me.BindingNavigatorCountItem.Text = "de {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total de registros"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorDeleteItem.Image = CType(resources.GetObject("BindingNavigatorDeleteItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorDeleteItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorDeleteItem.Text = "Clique para excluir o registro atual"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveFirstItem.Image = CType(resources.GetObject("BindingNavigatorMoveFirstItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveFirstItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveFirstItem.Text = "Vai para o primeiro registro"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMovePreviousItem.Image = CType(resources.GetObject("BindingNavigatorMovePreviousItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMovePreviousItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMovePreviousItem.Text = "Vai para o registro anterior"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Registro atual"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveNextItem.Image = CType(resources.GetObject("BindingNavigatorMoveNextItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveNextItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveNextItem.Text = "Vai para o próximo registro"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BindingNavigatorMoveLastItem.Image = CType(resources.GetObject("BindingNavigatorMoveLastItem.Image"), System.Drawing.Image)
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.RightToLeftAutoMirrorImage = True
        Me.BindingNavigatorMoveLastItem.Size = New System.Drawing.Size(23, 22)
        Me.BindingNavigatorMoveLastItem.Text = "Vai para o último registro"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'OutrocriatorioBindingNavigatorSaveItem
        '
        Me.OutrocriatorioBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OutrocriatorioBindingNavigatorSaveItem.Image = CType(resources.GetObject("OutrocriatorioBindingNavigatorSaveItem.Image"), System.Drawing.Image)
        Me.OutrocriatorioBindingNavigatorSaveItem.Name = "OutrocriatorioBindingNavigatorSaveItem"
        Me.OutrocriatorioBindingNavigatorSaveItem.Size = New System.Drawing.Size(23, 22)
        Me.OutrocriatorioBindingNavigatorSaveItem.Text = "Clique para gravar os dados"
        '
        'OutrocriatorioDataGridView
        '
        Me.OutrocriatorioDataGridView.AutoGenerateColumns = False
        Me.OutrocriatorioDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.OutrocriatorioDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OutrocriatorioDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OutrocriatorioDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.sexo, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7})
        Me.OutrocriatorioDataGridView.DataSource = Me.OutrocriatorioBindingSource
        Me.OutrocriatorioDataGridView.Location = New System.Drawing.Point(96, 96)
        Me.OutrocriatorioDataGridView.Name = "OutrocriatorioDataGridView"
        Me.OutrocriatorioDataGridView.Size = New System.Drawing.Size(680, 350)
        Me.OutrocriatorioDataGridView.TabIndex = 60
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "anilha"
        Me.DataGridViewTextBoxColumn1.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Anilha"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 11
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Digite a anilha do pássaro"
        Me.DataGridViewTextBoxColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "nome"
        Me.DataGridViewTextBoxColumn2.FillWeight = 130.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Nome"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 130
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Digite o nome do pássaro"
        Me.DataGridViewTextBoxColumn2.Width = 130
        '
        'sexo
        '
        Me.sexo.DataPropertyName = "sexo"
        Me.sexo.FillWeight = 35.0!
        Me.sexo.HeaderText = "Sexo"
        Me.sexo.Items.AddRange(New Object() {"F", "M"})
        Me.sexo.MaxDropDownItems = 2
        Me.sexo.MinimumWidth = 35
        Me.sexo.Name = "sexo"
        Me.sexo.ToolTipText = "Informe o sexo"
        Me.sexo.Width = 35
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "pai_anilha"
        Me.DataGridViewTextBoxColumn4.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Anilha Pai"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 11
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Digite a anilha do pai do pássaro"
        Me.DataGridViewTextBoxColumn4.Width = 85
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "pai_nome"
        Me.DataGridViewTextBoxColumn5.FillWeight = 110.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Nome do Pai"
        Me.DataGridViewTextBoxColumn5.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 110
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Digite o nome do pai do pássaro"
        Me.DataGridViewTextBoxColumn5.Width = 110
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "mae_anilha"
        Me.DataGridViewTextBoxColumn6.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Anilha Mãe"
        Me.DataGridViewTextBoxColumn6.MaxInputLength = 11
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Digite a anilha da mãe do pássaro"
        Me.DataGridViewTextBoxColumn6.Width = 85
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "mae_nome"
        Me.DataGridViewTextBoxColumn7.FillWeight = 110.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Nome da Mãe"
        Me.DataGridViewTextBoxColumn7.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 110
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Digite o nome da mãe do pássaro"
        Me.DataGridViewTextBoxColumn7.Width = 110
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(335, 464)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(431, 31)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Este cadastro só tem a finalidade de deixar a árvore genealógica do pássaro que e" & _
            "stiver no cadastro de pássaros completa com informações dos pássaros de outros c" & _
            "riatórios."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'outrocriatorio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(778, 535)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OutrocriatorioDataGridView)
        Me.Controls.Add(Me.OutrocriatorioBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(788, 571)
        Me.MinimumSize = New System.Drawing.Size(788, 571)
        Me.Name = "outrocriatorio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle para Criação de Passeriformes - Pássaros (Pais) de outro criatório"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.BdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutrocriatorioBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OutrocriatorioBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutrocriatorioBindingNavigator.ResumeLayout(False)
        Me.OutrocriatorioBindingNavigator.PerformLayout()
        CType(Me.OutrocriatorioDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents OutrocriatorioBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents OutrocriatorioTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.outrocriatorioTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents OutrocriatorioBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OutrocriatorioBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents OutrocriatorioDataGridView As CYDEVEX.BoundDataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sexo As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
End Namespace
