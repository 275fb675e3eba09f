Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class despesas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(despesas))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.bt_sair = New System.Windows.Forms.Button
        Me.bt_menu = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BdccpDataSet = New CYDEVEX.bdccpDataSet
        Me.DespesasBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DespesasTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.despesasTableAdapter
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
        Me.DespesasBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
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
        Me.DespesasBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.DespesasDataGridView = New CYDEVEX.BoundDataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lb_total = New System.Windows.Forms.Label
        Me.lb_totalE = New System.Windows.Forms.Label
        Me.lb_totalS = New System.Windows.Forms.Label
        Me.Button_atualiza = New System.Windows.Forms.Button
        Me.Button_dts = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        CType(Me.BdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DespesasBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DespesasBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DespesasBindingNavigator.SuspendLayout()
        CType(Me.DespesasDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'DespesasBindingSource
        '
        Me.DespesasBindingSource.DataMember = "despesas"
        Me.DespesasBindingSource.DataSource = Me.BdccpDataSet
        '
        'DespesasTableAdapter
        '
        Me.DespesasTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.cantosTableAdapter = Nothing
        Me.TableAdapterManager.caracteristicasTableAdapter = Nothing
        Me.TableAdapterManager.despesasTableAdapter = Me.DespesasTableAdapter
        Me.TableAdapterManager.doencasTableAdapter = Nothing
        Me.TableAdapterManager.nfTableAdapter = Nothing
        Me.TableAdapterManager.outrocriatorioTableAdapter = Nothing
        Me.TableAdapterManager.pessoasTableAdapter = Nothing
        Me.TableAdapterManager.plantelTableAdapter = Nothing
        Me.TableAdapterManager.reproducaoTableAdapter = Nothing
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'DespesasBindingNavigator
        '
        Me.DespesasBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.DespesasBindingNavigator.BindingSource = Me.DespesasBindingSource
        Me.DespesasBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.DespesasBindingNavigator.CountItemFormat = "de {0}"
        Me.DespesasBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.DespesasBindingNavigator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DespesasBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.DespesasBindingNavigatorSaveItem})
        Me.DespesasBindingNavigator.Location = New System.Drawing.Point(0, 510)
        Me.DespesasBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.DespesasBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.DespesasBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.DespesasBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.DespesasBindingNavigator.Name = "DespesasBindingNavigator"
        Me.DespesasBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.DespesasBindingNavigator.Size = New System.Drawing.Size(778, 25)
        Me.DespesasBindingNavigator.TabIndex = 60
        Me.DespesasBindingNavigator.Text = "BindingNavigator1"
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
        'DespesasBindingNavigatorSaveItem
        '
        Me.DespesasBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DespesasBindingNavigatorSaveItem.Image = CType(resources.GetObject("DespesasBindingNavigatorSaveItem.Image"), System.Drawing.Image)
        Me.DespesasBindingNavigatorSaveItem.Name = "DespesasBindingNavigatorSaveItem"
        Me.DespesasBindingNavigatorSaveItem.Size = New System.Drawing.Size(23, 22)
        Me.DespesasBindingNavigatorSaveItem.Text = "Clique para gravar os dados"
        '
        'DespesasDataGridView
        '
        Me.DespesasDataGridView.AutoGenerateColumns = False
        Me.DespesasDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DespesasDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DespesasDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DespesasDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.DespesasDataGridView.DataSource = Me.DespesasBindingSource
        Me.DespesasDataGridView.Location = New System.Drawing.Point(96, 96)
        Me.DespesasDataGridView.Name = "DespesasDataGridView"
        Me.DespesasDataGridView.Size = New System.Drawing.Size(680, 350)
        Me.DespesasDataGridView.TabIndex = 60
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "data"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "dd/MM/yyyy"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewTextBoxColumn1.HeaderText = "Data"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Informe a Data (dd/mm/aaaa)"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "descricao"
        Me.DataGridViewTextBoxColumn2.FillWeight = 310.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Descrição"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 50
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 310
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Informe a Descrição"
        Me.DataGridViewTextBoxColumn2.Width = 310
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "tipo"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Tipo"
        Me.DataGridViewTextBoxColumn3.Items.AddRange(New Object() {"Entrada", "Saida"})
        Me.DataGridViewTextBoxColumn3.MaxDropDownItems = 2
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Informe o Tipo (Entrada ou Saida)"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "valor"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "C2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn4.FillWeight = 125.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Valor"
        Me.DataGridViewTextBoxColumn4.MaxInputLength = 12
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 125
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Informe o Valor"
        Me.DataGridViewTextBoxColumn4.Width = 125
        '
        'lb_total
        '
        Me.lb_total.AutoSize = True
        Me.lb_total.BackColor = System.Drawing.Color.White
        Me.lb_total.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_total.Location = New System.Drawing.Point(592, 489)
        Me.lb_total.Name = "lb_total"
        Me.lb_total.Size = New System.Drawing.Size(36, 13)
        Me.lb_total.TabIndex = 61
        Me.lb_total.Text = "Total"
        '
        'lb_totalE
        '
        Me.lb_totalE.AutoSize = True
        Me.lb_totalE.BackColor = System.Drawing.Color.White
        Me.lb_totalE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lb_totalE.Location = New System.Drawing.Point(592, 453)
        Me.lb_totalE.Name = "lb_totalE"
        Me.lb_totalE.Size = New System.Drawing.Size(44, 13)
        Me.lb_totalE.TabIndex = 62
        Me.lb_totalE.Text = "Entrada"
        '
        'lb_totalS
        '
        Me.lb_totalS.AutoSize = True
        Me.lb_totalS.BackColor = System.Drawing.Color.White
        Me.lb_totalS.ForeColor = System.Drawing.Color.Maroon
        Me.lb_totalS.Location = New System.Drawing.Point(592, 471)
        Me.lb_totalS.Name = "lb_totalS"
        Me.lb_totalS.Size = New System.Drawing.Size(34, 13)
        Me.lb_totalS.TabIndex = 63
        Me.lb_totalS.Text = "Saida"
        '
        'Button_atualiza
        '
        Me.Button_atualiza.Location = New System.Drawing.Point(436, 455)
        Me.Button_atualiza.Name = "Button_atualiza"
        Me.Button_atualiza.Size = New System.Drawing.Size(129, 22)
        Me.Button_atualiza.TabIndex = 64
        Me.Button_atualiza.Text = "Atualizar Resultados"
        Me.Button_atualiza.UseVisualStyleBackColor = True
        '
        'Button_dts
        '
        Me.Button_dts.Location = New System.Drawing.Point(436, 480)
        Me.Button_dts.Name = "Button_dts"
        Me.Button_dts.Size = New System.Drawing.Size(129, 22)
        Me.Button_dts.TabIndex = 65
        Me.Button_dts.Text = "Total entre Datas"
        Me.Button_dts.UseVisualStyleBackColor = True
        '
        'despesas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(778, 535)
        Me.Controls.Add(Me.Button_dts)
        Me.Controls.Add(Me.Button_atualiza)
        Me.Controls.Add(Me.lb_totalS)
        Me.Controls.Add(Me.lb_totalE)
        Me.Controls.Add(Me.lb_total)
        Me.Controls.Add(Me.DespesasDataGridView)
        Me.Controls.Add(Me.DespesasBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(788, 571)
        Me.MinimumSize = New System.Drawing.Size(788, 571)
        Me.Name = "despesas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle para Criação de Passeriformes - Despesas"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.BdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DespesasBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DespesasBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DespesasBindingNavigator.ResumeLayout(False)
        Me.DespesasBindingNavigator.PerformLayout()
        CType(Me.DespesasDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents DespesasBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DespesasTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.despesasTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents DespesasBindingNavigator As System.Windows.Forms.BindingNavigator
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
    Friend WithEvents DespesasBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents DespesasDataGridView As CYDEVEX.BoundDataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lb_total As System.Windows.Forms.Label
    Friend WithEvents lb_totalE As System.Windows.Forms.Label
    Friend WithEvents lb_totalS As System.Windows.Forms.Label
    Friend WithEvents Button_atualiza As System.Windows.Forms.Button
    Friend WithEvents Button_dts As System.Windows.Forms.Button
End Class
End Namespace
