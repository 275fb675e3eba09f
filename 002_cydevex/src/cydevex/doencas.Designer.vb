Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class doencas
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
        Dim CódigoLabel As System.Windows.Forms.Label
        Dim NomedoencaLabel As System.Windows.Forms.Label
        Dim CausaLabel As System.Windows.Forms.Label
        Dim SintomasLabel As System.Windows.Forms.Label
        Dim TratamentoLabel As System.Windows.Forms.Label
        Dim PrevencaoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(doencas))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.bdccpDataSet = New CYDEVEX.bdccpDataSet
        Me.DoencasBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DoencasTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.doencasTableAdapter
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
        Me.DoencasBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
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
        Me.DoencasBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.bt_barra_print = New System.Windows.Forms.ToolStripButton
        Me.CódigoTextBox = New System.Windows.Forms.TextBox
        Me.NomedoencaTextBox = New System.Windows.Forms.TextBox
        Me.CausaTextBox = New System.Windows.Forms.TextBox
        Me.SintomasTextBox = New System.Windows.Forms.TextBox
        Me.TratamentoTextBox = New System.Windows.Forms.TextBox
        Me.PrevencaoTextBox = New System.Windows.Forms.TextBox
        Me.PrintForm = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.bt_sair = New System.Windows.Forms.Button
        Me.bt_menu = New System.Windows.Forms.Button
        CódigoLabel = New System.Windows.Forms.Label
        NomedoencaLabel = New System.Windows.Forms.Label
        CausaLabel = New System.Windows.Forms.Label
        SintomasLabel = New System.Windows.Forms.Label
        TratamentoLabel = New System.Windows.Forms.Label
        PrevencaoLabel = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DoencasBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DoencasBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DoencasBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'CódigoLabel
        '
        CódigoLabel.AutoSize = True
        CódigoLabel.BackColor = System.Drawing.Color.White
        CódigoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        CódigoLabel.Location = New System.Drawing.Point(100, 97)
        CódigoLabel.Name = "CódigoLabel"
        CódigoLabel.Size = New System.Drawing.Size(40, 13)
        CódigoLabel.TabIndex = 8
        CódigoLabel.Text = "Código"
        '
        'NomedoencaLabel
        '
        NomedoencaLabel.AutoSize = True
        NomedoencaLabel.BackColor = System.Drawing.Color.White
        NomedoencaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        NomedoencaLabel.Location = New System.Drawing.Point(206, 97)
        NomedoencaLabel.Name = "NomedoencaLabel"
        NomedoencaLabel.Size = New System.Drawing.Size(91, 13)
        NomedoencaLabel.TabIndex = 9
        NomedoencaLabel.Text = "Nome da Doença"
        '
        'CausaLabel
        '
        CausaLabel.AutoSize = True
        CausaLabel.BackColor = System.Drawing.Color.White
        CausaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        CausaLabel.Location = New System.Drawing.Point(100, 117)
        CausaLabel.Name = "CausaLabel"
        CausaLabel.Size = New System.Drawing.Size(37, 13)
        CausaLabel.TabIndex = 10
        CausaLabel.Text = "Causa"
        '
        'SintomasLabel
        '
        SintomasLabel.AutoSize = True
        SintomasLabel.BackColor = System.Drawing.Color.White
        SintomasLabel.ForeColor = System.Drawing.Color.RoyalBlue
        SintomasLabel.Location = New System.Drawing.Point(100, 217)
        SintomasLabel.Name = "SintomasLabel"
        SintomasLabel.Size = New System.Drawing.Size(50, 13)
        SintomasLabel.TabIndex = 11
        SintomasLabel.Text = "Sintomas"
        '
        'TratamentoLabel
        '
        TratamentoLabel.AutoSize = True
        TratamentoLabel.BackColor = System.Drawing.Color.White
        TratamentoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        TratamentoLabel.Location = New System.Drawing.Point(100, 316)
        TratamentoLabel.Name = "TratamentoLabel"
        TratamentoLabel.Size = New System.Drawing.Size(61, 13)
        TratamentoLabel.TabIndex = 12
        TratamentoLabel.Text = "Tratamento"
        '
        'PrevencaoLabel
        '
        PrevencaoLabel.AutoSize = True
        PrevencaoLabel.BackColor = System.Drawing.Color.White
        PrevencaoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        PrevencaoLabel.Location = New System.Drawing.Point(100, 415)
        PrevencaoLabel.Name = "PrevencaoLabel"
        PrevencaoLabel.Size = New System.Drawing.Size(59, 13)
        PrevencaoLabel.TabIndex = 13
        PrevencaoLabel.Text = "Prevenção"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SobreToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(778, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SobreToolStripMenuItem
        '
        Me.SobreToolStripMenuItem.Name = "SobreToolStripMenuItem"
        Me.SobreToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.SobreToolStripMenuItem.Text = "&Sobre..."
        '
        'bdccpDataSet
        '
        Me.bdccpDataSet.DataSetName = "bdccpDataSet"
        Me.bdccpDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DoencasBindingSource
        '
        Me.DoencasBindingSource.DataMember = "doencas"
        Me.DoencasBindingSource.DataSource = Me.bdccpDataSet
        '
        'DoencasTableAdapter
        '
        Me.DoencasTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.cantosTableAdapter = Nothing
        Me.TableAdapterManager.caracteristicasTableAdapter = Nothing
        Me.TableAdapterManager.despesasTableAdapter = Nothing
        Me.TableAdapterManager.doencasTableAdapter = Me.DoencasTableAdapter
        Me.TableAdapterManager.nfTableAdapter = Nothing
        Me.TableAdapterManager.outrocriatorioTableAdapter = Nothing
        Me.TableAdapterManager.pessoasTableAdapter = Nothing
        Me.TableAdapterManager.plantelTableAdapter = Nothing
        Me.TableAdapterManager.reproducaoTableAdapter = Nothing
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'DoencasBindingNavigator
        '
        Me.DoencasBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.DoencasBindingNavigator.BindingSource = Me.DoencasBindingSource
        Me.DoencasBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.DoencasBindingNavigator.CountItemFormat = "de {0}"
        Me.DoencasBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.DoencasBindingNavigator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DoencasBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.DoencasBindingNavigatorSaveItem, Me.bt_barra_print})
        Me.DoencasBindingNavigator.Location = New System.Drawing.Point(0, 510)
        Me.DoencasBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.DoencasBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.DoencasBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.DoencasBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.DoencasBindingNavigator.Name = "DoencasBindingNavigator"
        Me.DoencasBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.DoencasBindingNavigator.Size = New System.Drawing.Size(778, 25)
        Me.DoencasBindingNavigator.TabIndex = 6
        Me.DoencasBindingNavigator.Text = "BindingNavigator1"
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
        'DoencasBindingNavigatorSaveItem
        '
        Me.DoencasBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DoencasBindingNavigatorSaveItem.Image = CType(resources.GetObject("DoencasBindingNavigatorSaveItem.Image"), System.Drawing.Image)
        Me.DoencasBindingNavigatorSaveItem.Name = "DoencasBindingNavigatorSaveItem"
        Me.DoencasBindingNavigatorSaveItem.Size = New System.Drawing.Size(23, 22)
        Me.DoencasBindingNavigatorSaveItem.Text = "Clique para gravar os dados"
        '
        'bt_barra_print
        '
        Me.bt_barra_print.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bt_barra_print.Image = CType(resources.GetObject("bt_barra_print.Image"), System.Drawing.Image)
        Me.bt_barra_print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bt_barra_print.Name = "bt_barra_print"
        Me.bt_barra_print.Size = New System.Drawing.Size(23, 22)
        Me.bt_barra_print.Text = "Clique para Imprimir"
        '
        'CódigoTextBox
        '
        Me.CódigoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DoencasBindingSource, "Código", True))
        Me.CódigoTextBox.Enabled = False
        Me.CódigoTextBox.Location = New System.Drawing.Point(141, 93)
        Me.CódigoTextBox.Name = "CódigoTextBox"
        Me.CódigoTextBox.Size = New System.Drawing.Size(54, 20)
        Me.CódigoTextBox.TabIndex = 0
        '
        'NomedoencaTextBox
        '
        Me.NomedoencaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DoencasBindingSource, "nomedoenca", True))
        Me.NomedoencaTextBox.Location = New System.Drawing.Point(297, 93)
        Me.NomedoencaTextBox.Name = "NomedoencaTextBox"
        Me.NomedoencaTextBox.Size = New System.Drawing.Size(479, 20)
        Me.NomedoencaTextBox.TabIndex = 1
        '
        'CausaTextBox
        '
        Me.CausaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DoencasBindingSource, "causa", True))
        Me.CausaTextBox.Location = New System.Drawing.Point(103, 133)
        Me.CausaTextBox.Multiline = True
        Me.CausaTextBox.Name = "CausaTextBox"
        Me.CausaTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CausaTextBox.Size = New System.Drawing.Size(673, 77)
        Me.CausaTextBox.TabIndex = 2
        '
        'SintomasTextBox
        '
        Me.SintomasTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DoencasBindingSource, "sintomas", True))
        Me.SintomasTextBox.Location = New System.Drawing.Point(103, 232)
        Me.SintomasTextBox.Multiline = True
        Me.SintomasTextBox.Name = "SintomasTextBox"
        Me.SintomasTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SintomasTextBox.Size = New System.Drawing.Size(673, 77)
        Me.SintomasTextBox.TabIndex = 3
        '
        'TratamentoTextBox
        '
        Me.TratamentoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DoencasBindingSource, "tratamento", True))
        Me.TratamentoTextBox.Location = New System.Drawing.Point(103, 331)
        Me.TratamentoTextBox.Multiline = True
        Me.TratamentoTextBox.Name = "TratamentoTextBox"
        Me.TratamentoTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TratamentoTextBox.Size = New System.Drawing.Size(673, 77)
        Me.TratamentoTextBox.TabIndex = 4
        '
        'PrevencaoTextBox
        '
        Me.PrevencaoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.DoencasBindingSource, "prevencao", True))
        Me.PrevencaoTextBox.Location = New System.Drawing.Point(103, 430)
        Me.PrevencaoTextBox.Multiline = True
        Me.PrevencaoTextBox.Name = "PrevencaoTextBox"
        Me.PrevencaoTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PrevencaoTextBox.Size = New System.Drawing.Size(673, 77)
        Me.PrevencaoTextBox.TabIndex = 5
        '
        'PrintForm
        '
        Me.PrintForm.DocumentName = "document"
        Me.PrintForm.Form = Me
        Me.PrintForm.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm.PrinterSettings = CType(resources.GetObject("PrintForm.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm.PrintFileName = Nothing
        '
        'bt_sair
        '
        Me.bt_sair.Location = New System.Drawing.Point(8, 464)
        Me.bt_sair.Name = "bt_sair"
        Me.bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.bt_sair.TabIndex = 56
        Me.bt_sair.Text = "Sair"
        Me.bt_sair.UseVisualStyleBackColor = True
        '
        'bt_menu
        '
        Me.bt_menu.Location = New System.Drawing.Point(8, 439)
        Me.bt_menu.Name = "bt_menu"
        Me.bt_menu.Size = New System.Drawing.Size(75, 23)
        Me.bt_menu.TabIndex = 55
        Me.bt_menu.Text = "Menu"
        Me.bt_menu.UseVisualStyleBackColor = True
        '
        'doencas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(778, 535)
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.Controls.Add(CódigoLabel)
        Me.Controls.Add(Me.CódigoTextBox)
        Me.Controls.Add(NomedoencaLabel)
        Me.Controls.Add(Me.NomedoencaTextBox)
        Me.Controls.Add(CausaLabel)
        Me.Controls.Add(Me.CausaTextBox)
        Me.Controls.Add(SintomasLabel)
        Me.Controls.Add(Me.SintomasTextBox)
        Me.Controls.Add(TratamentoLabel)
        Me.Controls.Add(Me.TratamentoTextBox)
        Me.Controls.Add(PrevencaoLabel)
        Me.Controls.Add(Me.PrevencaoTextBox)
        Me.Controls.Add(Me.DoencasBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(788, 571)
        Me.MinimumSize = New System.Drawing.Size(788, 571)
        Me.Name = "doencas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle para Criação de Passeriformes - Doenças"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DoencasBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DoencasBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DoencasBindingNavigator.ResumeLayout(False)
        Me.DoencasBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents DoencasBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DoencasTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.doencasTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents DoencasBindingNavigator As System.Windows.Forms.BindingNavigator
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
    Friend WithEvents DoencasBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents NomedoencaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CausaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SintomasTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TratamentoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PrevencaoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CódigoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents bt_barra_print As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintForm As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
End Class
End Namespace
