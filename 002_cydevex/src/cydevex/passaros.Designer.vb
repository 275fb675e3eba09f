Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class passaros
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
        Dim AnilhaLabel As System.Windows.Forms.Label
        Dim NomeLabel As System.Windows.Forms.Label
        Dim SexoLabel As System.Windows.Forms.Label
        Dim Dt_nascimentoLabel As System.Windows.Forms.Label
        Dim SubespecieLabel As System.Windows.Forms.Label
        Dim GeneticaLabel As System.Windows.Forms.Label
        Dim PorteLabel As System.Windows.Forms.Label
        Dim SegLabel As System.Windows.Forms.Label
        Dim Pai_anilhaLabel As System.Windows.Forms.Label
        Dim Pai_nomeLabel As System.Windows.Forms.Label
        Dim Mae_anilhaLabel As System.Windows.Forms.Label
        Dim Mae_nomeLabel As System.Windows.Forms.Label
        Dim Adquirido_dataLabel As System.Windows.Forms.Label
        Dim Adquirido_nomeLabel As System.Windows.Forms.Label
        Dim Adquirido_valorLabel As System.Windows.Forms.Label
        Dim Cedido_dataLabel As System.Windows.Forms.Label
        Dim Cedido_nomeLabel As System.Windows.Forms.Label
        Dim Cedido_valorLabel As System.Windows.Forms.Label
        Dim Saida_dataLabel As System.Windows.Forms.Label
        Dim Saida_motivoLabel As System.Windows.Forms.Label
        Dim F_temperamentoLabel As System.Windows.Forms.Label
        Dim F_aptidao_maternaLabel As System.Windows.Forms.Label
        Dim F_facilidade_copulaLabel As System.Windows.Forms.Label
        Dim M_cantoLabel As System.Windows.Forms.Label
        Dim M_vozLabel As System.Windows.Forms.Label
        Dim M_andamentoLabel As System.Windows.Forms.Label
        Dim M_melodiaLabel As System.Windows.Forms.Label
        Dim RepeticaoLabel As System.Windows.Forms.Label
        Dim FibraLabel As System.Windows.Forms.Label
        Dim ObsLabel As System.Windows.Forms.Label
        Dim FotoLabel As System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.bdccpDataSet = New CYDEVEX.bdccpDataSet
        Me.PlantelBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PlantelTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.plantelTableAdapter
        Me.SubespeciesTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.subespeciesTableAdapter
        Me.CaracteristicasTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.caracteristicasTableAdapter
        Me.CantosTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.cantosTableAdapter
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
        Me.PlantelBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton
        Me.PlantelBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        AnilhaLabel = New System.Windows.Forms.Label
        Me.AnilhaTextBox = New System.Windows.Forms.TextBox
        NomeLabel = New System.Windows.Forms.Label
        Me.NomeTextBox = New System.Windows.Forms.TextBox
        SexoLabel = New System.Windows.Forms.Label
        Me.SexoComboBox = New System.Windows.Forms.ComboBox
        Dt_nascimentoLabel = New System.Windows.Forms.Label
        Me.Dt_nascimentoTextBox = New System.Windows.Forms.TextBox
        SubespecieLabel = New System.Windows.Forms.Label
        Me.SubespecieComboBox = New System.Windows.Forms.ComboBox
        GeneticaLabel = New System.Windows.Forms.Label
        Me.GeneticaTextBox = New System.Windows.Forms.TextBox
        PorteLabel = New System.Windows.Forms.Label
        Me.PorteTextBox = New System.Windows.Forms.TextBox
        SegLabel = New System.Windows.Forms.Label
        Me.SegTextBox = New System.Windows.Forms.TextBox
        Pai_anilhaLabel = New System.Windows.Forms.Label
        Me.Pai_anilhaTextBox = New System.Windows.Forms.TextBox
        Pai_nomeLabel = New System.Windows.Forms.Label
        Me.Pai_nomeTextBox = New System.Windows.Forms.TextBox
        Mae_anilhaLabel = New System.Windows.Forms.Label
        Me.Mae_anilhaTextBox = New System.Windows.Forms.TextBox
        Mae_nomeLabel = New System.Windows.Forms.Label
        Me.Mae_nomeTextBox = New System.Windows.Forms.TextBox
        Adquirido_dataLabel = New System.Windows.Forms.Label
        Me.Adquirido_dataTextBox = New System.Windows.Forms.TextBox
        Adquirido_nomeLabel = New System.Windows.Forms.Label
        Me.Adquirido_nomeTextBox = New System.Windows.Forms.TextBox
        Adquirido_valorLabel = New System.Windows.Forms.Label
        Me.Adquirido_valorTextBox = New System.Windows.Forms.TextBox
        Cedido_dataLabel = New System.Windows.Forms.Label
        Me.Cedido_dataTextBox = New System.Windows.Forms.TextBox
        Cedido_nomeLabel = New System.Windows.Forms.Label
        Me.Cedido_nomeTextBox = New System.Windows.Forms.TextBox
        Cedido_valorLabel = New System.Windows.Forms.Label
        Me.Cedido_valorTextBox = New System.Windows.Forms.TextBox
        Saida_dataLabel = New System.Windows.Forms.Label
        Me.Saida_dataTextBox = New System.Windows.Forms.TextBox
        Saida_motivoLabel = New System.Windows.Forms.Label
        Me.Saida_motivoComboBox = New System.Windows.Forms.ComboBox
        F_temperamentoLabel = New System.Windows.Forms.Label
        Me.F_temperamentoComboBox = New System.Windows.Forms.ComboBox
        F_aptidao_maternaLabel = New System.Windows.Forms.Label
        Me.F_aptidao_maternaComboBox = New System.Windows.Forms.ComboBox
        F_facilidade_copulaLabel = New System.Windows.Forms.Label
        Me.F_facilidade_copulaComboBox = New System.Windows.Forms.ComboBox
        M_cantoLabel = New System.Windows.Forms.Label
        Me.M_cantoComboBox = New System.Windows.Forms.ComboBox
        M_vozLabel = New System.Windows.Forms.Label
        Me.M_vozComboBox = New System.Windows.Forms.ComboBox
        M_andamentoLabel = New System.Windows.Forms.Label
        Me.M_andamentoComboBox = New System.Windows.Forms.ComboBox
        M_melodiaLabel = New System.Windows.Forms.Label
        Me.M_melodiaComboBox = New System.Windows.Forms.ComboBox
        RepeticaoLabel = New System.Windows.Forms.Label
        Me.RepeticaoComboBox = New System.Windows.Forms.ComboBox
        FibraLabel = New System.Windows.Forms.Label
        Me.FibraComboBox = New System.Windows.Forms.ComboBox
        ObsLabel = New System.Windows.Forms.Label
        Me.ObsTextBox = New System.Windows.Forms.TextBox
        FotoLabel = New System.Windows.Forms.Label
        Me.FotoPictureBox = New System.Windows.Forms.PictureBox
        Me.bt_foto = New System.Windows.Forms.Button
        Me.bt_limpafoto = New System.Windows.Forms.Button
        Me.bt_sair = New System.Windows.Forms.Button
        Me.bt_menu = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantelBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantelBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlantelBindingNavigator.SuspendLayout()
        CType(Me.FotoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SobreToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(890, 24)
        Me.MenuStrip1.TabIndex = 100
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
        'PlantelBindingSource
        '
        Me.PlantelBindingSource.DataMember = "plantel"
        Me.PlantelBindingSource.DataSource = Me.bdccpDataSet
        '
        'PlantelTableAdapter
        '
        Me.PlantelTableAdapter.ClearBeforeFill = True
        '
        'SubespeciesTableAdapter
        '
        Me.SubespeciesTableAdapter.ClearBeforeFill = True
        '
        'CaracteristicasTableAdapter
        '
        Me.CaracteristicasTableAdapter.ClearBeforeFill = True
        '
        'CantosTableAdapter
        '
        Me.CantosTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.cantosTableAdapter = Nothing
        Me.TableAdapterManager.caracteristicasTableAdapter = Nothing
        Me.TableAdapterManager.despesasTableAdapter = Nothing
        Me.TableAdapterManager.doencasTableAdapter = Nothing
        Me.TableAdapterManager.nfTableAdapter = Nothing
        Me.TableAdapterManager.outrocriatorioTableAdapter = Nothing
        Me.TableAdapterManager.pessoasTableAdapter = Nothing
        Me.TableAdapterManager.plantelTableAdapter = Me.PlantelTableAdapter
        Me.TableAdapterManager.reproducaoTableAdapter = Nothing
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'PlantelBindingNavigator
        '
        Me.PlantelBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.PlantelBindingNavigator.BindingSource = Me.PlantelBindingSource
        Me.PlantelBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.PlantelBindingNavigator.CountItemFormat = "de {0}"
        Me.PlantelBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        Me.PlantelBindingNavigator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PlantelBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.PlantelBindingNavigatorSaveItem})
        Me.PlantelBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.PlantelBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.PlantelBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.PlantelBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.PlantelBindingNavigator.Name = "PlantelBindingNavigator"
        Me.PlantelBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.PlantelBindingNavigator.TabIndex = 0
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BindingNavigatorMoveFirstItem.Text = "|<"
        Me.BindingNavigatorMoveFirstItem.ToolTipText = "Vai para o primeiro registro"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BindingNavigatorMovePreviousItem.Text = "<"
        Me.BindingNavigatorMovePreviousItem.ToolTipText = "Vai para o registro anterior"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.AccessibleName = "Position"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 21)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Registro atual"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Text = "de {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Total de registros"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BindingNavigatorMoveNextItem.Text = ">"
        Me.BindingNavigatorMoveNextItem.ToolTipText = "Vai para o próximo registro"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BindingNavigatorMoveLastItem.Text = ">|"
        Me.BindingNavigatorMoveLastItem.ToolTipText = "Vai para o último registro"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BindingNavigatorAddNewItem.Text = "Novo"
        Me.BindingNavigatorAddNewItem.ToolTipText = "Clique para inserir um novo registro"
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BindingNavigatorDeleteItem.Text = "Excluir"
        Me.BindingNavigatorDeleteItem.ToolTipText = "Clique para excluir o registro atual"
        '
        'PlantelBindingNavigatorSaveItem
        '
        Me.PlantelBindingNavigatorSaveItem.Name = "PlantelBindingNavigatorSaveItem"
        Me.PlantelBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PlantelBindingNavigatorSaveItem.Text = "Gravar"
        Me.PlantelBindingNavigatorSaveItem.ToolTipText = "Clique para gravar os dados"
        '
        'AnilhaLabel
        '
        AnilhaLabel.AutoSize = True
        AnilhaLabel.BackColor = System.Drawing.Color.White
        AnilhaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        AnilhaLabel.Location = New System.Drawing.Point(12, 43)
        AnilhaLabel.Name = "AnilhaLabel"
        AnilhaLabel.Text = "Anilha"
        '
        'AnilhaTextBox
        '
        Me.AnilhaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "anilha", True))
        Me.AnilhaTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.AnilhaTextBox.MaxLength = 11
        Me.AnilhaTextBox.Location = New System.Drawing.Point(150, 40)
        Me.AnilhaTextBox.Name = "AnilhaTextBox"
        Me.AnilhaTextBox.Size = New System.Drawing.Size(120, 20)
        Me.AnilhaTextBox.TabIndex = 1
        '
        'NomeLabel
        '
        NomeLabel.AutoSize = True
        NomeLabel.BackColor = System.Drawing.Color.White
        NomeLabel.ForeColor = System.Drawing.Color.RoyalBlue
        NomeLabel.Location = New System.Drawing.Point(12, 69)
        NomeLabel.Name = "NomeLabel"
        NomeLabel.Text = "Nome"
        '
        'NomeTextBox
        '
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "nome", True))
        Me.NomeTextBox.MaxLength = 50
        Me.NomeTextBox.Location = New System.Drawing.Point(150, 66)
        Me.NomeTextBox.Name = "NomeTextBox"
        Me.NomeTextBox.Size = New System.Drawing.Size(200, 20)
        Me.NomeTextBox.TabIndex = 2
        '
        'SexoLabel
        '
        SexoLabel.AutoSize = True
        SexoLabel.BackColor = System.Drawing.Color.White
        SexoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        SexoLabel.Location = New System.Drawing.Point(12, 95)
        SexoLabel.Name = "SexoLabel"
        SexoLabel.Text = "Sexo"
        '
        'SexoComboBox
        '
        Me.SexoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "sexo", True))
        Me.SexoComboBox.FormattingEnabled = True
        Me.SexoComboBox.Items.AddRange(New Object() {"M", "F", "I"})
        Me.SexoComboBox.MaxLength = 1
        Me.SexoComboBox.Location = New System.Drawing.Point(150, 92)
        Me.SexoComboBox.Name = "SexoComboBox"
        Me.SexoComboBox.Size = New System.Drawing.Size(60, 21)
        Me.SexoComboBox.TabIndex = 3
        '
        'Dt_nascimentoLabel
        '
        Dt_nascimentoLabel.AutoSize = True
        Dt_nascimentoLabel.BackColor = System.Drawing.Color.White
        Dt_nascimentoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Dt_nascimentoLabel.Location = New System.Drawing.Point(12, 121)
        Dt_nascimentoLabel.Name = "Dt_nascimentoLabel"
        Dt_nascimentoLabel.Text = "Nascimento"
        '
        'Dt_nascimentoTextBox
        '
        Me.Dt_nascimentoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "dt_nascimento", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "dd/MM/yyyy"))
        Me.Dt_nascimentoTextBox.Location = New System.Drawing.Point(150, 118)
        Me.Dt_nascimentoTextBox.Name = "Dt_nascimentoTextBox"
        Me.Dt_nascimentoTextBox.Size = New System.Drawing.Size(90, 20)
        Me.Dt_nascimentoTextBox.TabIndex = 4
        '
        'SubespecieLabel
        '
        SubespecieLabel.AutoSize = True
        SubespecieLabel.BackColor = System.Drawing.Color.White
        SubespecieLabel.ForeColor = System.Drawing.Color.RoyalBlue
        SubespecieLabel.Location = New System.Drawing.Point(12, 147)
        SubespecieLabel.Name = "SubespecieLabel"
        SubespecieLabel.Text = "Subespécie"
        '
        'SubespecieComboBox
        '
        Me.SubespecieComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "subespecie", True))
        Me.SubespecieComboBox.FormattingEnabled = True
        Me.SubespecieComboBox.MaxLength = 50
        Me.SubespecieComboBox.Location = New System.Drawing.Point(150, 144)
        Me.SubespecieComboBox.Name = "SubespecieComboBox"
        Me.SubespecieComboBox.Size = New System.Drawing.Size(200, 21)
        Me.SubespecieComboBox.TabIndex = 5
        '
        'GeneticaLabel
        '
        GeneticaLabel.AutoSize = True
        GeneticaLabel.BackColor = System.Drawing.Color.White
        GeneticaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        GeneticaLabel.Location = New System.Drawing.Point(12, 173)
        GeneticaLabel.Name = "GeneticaLabel"
        GeneticaLabel.Text = "Genética"
        '
        'GeneticaTextBox
        '
        Me.GeneticaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "genetica", True))
        Me.GeneticaTextBox.MaxLength = 2
        Me.GeneticaTextBox.Location = New System.Drawing.Point(150, 170)
        Me.GeneticaTextBox.Name = "GeneticaTextBox"
        Me.GeneticaTextBox.Size = New System.Drawing.Size(40, 20)
        Me.GeneticaTextBox.TabIndex = 6
        '
        'PorteLabel
        '
        PorteLabel.AutoSize = True
        PorteLabel.BackColor = System.Drawing.Color.White
        PorteLabel.ForeColor = System.Drawing.Color.RoyalBlue
        PorteLabel.Location = New System.Drawing.Point(12, 199)
        PorteLabel.Name = "PorteLabel"
        PorteLabel.Text = "Porte"
        '
        'PorteTextBox
        '
        Me.PorteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "porte", True))
        Me.PorteTextBox.MaxLength = 3
        Me.PorteTextBox.Location = New System.Drawing.Point(150, 196)
        Me.PorteTextBox.Name = "PorteTextBox"
        Me.PorteTextBox.Size = New System.Drawing.Size(50, 20)
        Me.PorteTextBox.TabIndex = 7
        '
        'SegLabel
        '
        SegLabel.AutoSize = True
        SegLabel.BackColor = System.Drawing.Color.White
        SegLabel.ForeColor = System.Drawing.Color.RoyalBlue
        SegLabel.Location = New System.Drawing.Point(12, 225)
        SegLabel.Name = "SegLabel"
        SegLabel.Text = "Segmento"
        '
        'SegTextBox
        '
        Me.SegTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "seg", True))
        Me.SegTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.SegTextBox.MaxLength = 2
        Me.SegTextBox.Location = New System.Drawing.Point(150, 222)
        Me.SegTextBox.Name = "SegTextBox"
        Me.SegTextBox.Size = New System.Drawing.Size(40, 20)
        Me.SegTextBox.TabIndex = 8
        '
        'Pai_anilhaLabel
        '
        Pai_anilhaLabel.AutoSize = True
        Pai_anilhaLabel.BackColor = System.Drawing.Color.White
        Pai_anilhaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Pai_anilhaLabel.Location = New System.Drawing.Point(12, 251)
        Pai_anilhaLabel.Name = "Pai_anilhaLabel"
        Pai_anilhaLabel.Text = "Anilha do pai"
        '
        'Pai_anilhaTextBox
        '
        Me.Pai_anilhaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "pai_anilha", True))
        Me.Pai_anilhaTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Pai_anilhaTextBox.MaxLength = 11
        Me.Pai_anilhaTextBox.Location = New System.Drawing.Point(150, 248)
        Me.Pai_anilhaTextBox.Name = "Pai_anilhaTextBox"
        Me.Pai_anilhaTextBox.Size = New System.Drawing.Size(120, 20)
        Me.Pai_anilhaTextBox.TabIndex = 9
        '
        'Pai_nomeLabel
        '
        Pai_nomeLabel.AutoSize = True
        Pai_nomeLabel.BackColor = System.Drawing.Color.White
        Pai_nomeLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Pai_nomeLabel.Location = New System.Drawing.Point(12, 277)
        Pai_nomeLabel.Name = "Pai_nomeLabel"
        Pai_nomeLabel.Text = "Nome do pai"
        '
        'Pai_nomeTextBox
        '
        Me.Pai_nomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "pai_nome", True))
        Me.Pai_nomeTextBox.MaxLength = 50
        Me.Pai_nomeTextBox.Location = New System.Drawing.Point(150, 274)
        Me.Pai_nomeTextBox.Name = "Pai_nomeTextBox"
        Me.Pai_nomeTextBox.Size = New System.Drawing.Size(200, 20)
        Me.Pai_nomeTextBox.TabIndex = 10
        '
        'Mae_anilhaLabel
        '
        Mae_anilhaLabel.AutoSize = True
        Mae_anilhaLabel.BackColor = System.Drawing.Color.White
        Mae_anilhaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Mae_anilhaLabel.Location = New System.Drawing.Point(12, 303)
        Mae_anilhaLabel.Name = "Mae_anilhaLabel"
        Mae_anilhaLabel.Text = "Anilha da mãe"
        '
        'Mae_anilhaTextBox
        '
        Me.Mae_anilhaTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "mae_anilha", True))
        Me.Mae_anilhaTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Mae_anilhaTextBox.MaxLength = 11
        Me.Mae_anilhaTextBox.Location = New System.Drawing.Point(150, 300)
        Me.Mae_anilhaTextBox.Name = "Mae_anilhaTextBox"
        Me.Mae_anilhaTextBox.Size = New System.Drawing.Size(120, 20)
        Me.Mae_anilhaTextBox.TabIndex = 11
        '
        'Mae_nomeLabel
        '
        Mae_nomeLabel.AutoSize = True
        Mae_nomeLabel.BackColor = System.Drawing.Color.White
        Mae_nomeLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Mae_nomeLabel.Location = New System.Drawing.Point(12, 329)
        Mae_nomeLabel.Name = "Mae_nomeLabel"
        Mae_nomeLabel.Text = "Nome da mãe"
        '
        'Mae_nomeTextBox
        '
        Me.Mae_nomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "mae_nome", True))
        Me.Mae_nomeTextBox.MaxLength = 50
        Me.Mae_nomeTextBox.Location = New System.Drawing.Point(150, 326)
        Me.Mae_nomeTextBox.Name = "Mae_nomeTextBox"
        Me.Mae_nomeTextBox.Size = New System.Drawing.Size(200, 20)
        Me.Mae_nomeTextBox.TabIndex = 12
        '
        'Adquirido_dataLabel
        '
        Adquirido_dataLabel.AutoSize = True
        Adquirido_dataLabel.BackColor = System.Drawing.Color.White
        Adquirido_dataLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Adquirido_dataLabel.Location = New System.Drawing.Point(372, 43)
        Adquirido_dataLabel.Name = "Adquirido_dataLabel"
        Adquirido_dataLabel.Text = "Adquirido em"
        '
        'Adquirido_dataTextBox
        '
        Me.Adquirido_dataTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "adquirido_data", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "dd/MM/yyyy"))
        Me.Adquirido_dataTextBox.Location = New System.Drawing.Point(520, 40)
        Me.Adquirido_dataTextBox.Name = "Adquirido_dataTextBox"
        Me.Adquirido_dataTextBox.Size = New System.Drawing.Size(90, 20)
        Me.Adquirido_dataTextBox.TabIndex = 13
        '
        'Adquirido_nomeLabel
        '
        Adquirido_nomeLabel.AutoSize = True
        Adquirido_nomeLabel.BackColor = System.Drawing.Color.White
        Adquirido_nomeLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Adquirido_nomeLabel.Location = New System.Drawing.Point(372, 69)
        Adquirido_nomeLabel.Name = "Adquirido_nomeLabel"
        Adquirido_nomeLabel.Text = "Adquirido de"
        '
        'Adquirido_nomeTextBox
        '
        Me.Adquirido_nomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "adquirido_nome", True))
        Me.Adquirido_nomeTextBox.MaxLength = 50
        Me.Adquirido_nomeTextBox.Location = New System.Drawing.Point(520, 66)
        Me.Adquirido_nomeTextBox.Name = "Adquirido_nomeTextBox"
        Me.Adquirido_nomeTextBox.Size = New System.Drawing.Size(160, 20)
        Me.Adquirido_nomeTextBox.TabIndex = 14
        '
        'Adquirido_valorLabel
        '
        Adquirido_valorLabel.AutoSize = True
        Adquirido_valorLabel.BackColor = System.Drawing.Color.White
        Adquirido_valorLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Adquirido_valorLabel.Location = New System.Drawing.Point(372, 95)
        Adquirido_valorLabel.Name = "Adquirido_valorLabel"
        Adquirido_valorLabel.Text = "Valor pago"
        '
        'Adquirido_valorTextBox
        '
        Me.Adquirido_valorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "adquirido_valor", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "N2"))
        Me.Adquirido_valorTextBox.Location = New System.Drawing.Point(520, 92)
        Me.Adquirido_valorTextBox.Name = "Adquirido_valorTextBox"
        Me.Adquirido_valorTextBox.Size = New System.Drawing.Size(90, 20)
        Me.Adquirido_valorTextBox.TabIndex = 15
        '
        'Cedido_dataLabel
        '
        Cedido_dataLabel.AutoSize = True
        Cedido_dataLabel.BackColor = System.Drawing.Color.White
        Cedido_dataLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Cedido_dataLabel.Location = New System.Drawing.Point(372, 121)
        Cedido_dataLabel.Name = "Cedido_dataLabel"
        Cedido_dataLabel.Text = "Cedido em"
        '
        'Cedido_dataTextBox
        '
        Me.Cedido_dataTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "cedido_data", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "dd/MM/yyyy"))
        Me.Cedido_dataTextBox.Location = New System.Drawing.Point(520, 118)
        Me.Cedido_dataTextBox.Name = "Cedido_dataTextBox"
        Me.Cedido_dataTextBox.Size = New System.Drawing.Size(90, 20)
        Me.Cedido_dataTextBox.TabIndex = 16
        '
        'Cedido_nomeLabel
        '
        Cedido_nomeLabel.AutoSize = True
        Cedido_nomeLabel.BackColor = System.Drawing.Color.White
        Cedido_nomeLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Cedido_nomeLabel.Location = New System.Drawing.Point(372, 147)
        Cedido_nomeLabel.Name = "Cedido_nomeLabel"
        Cedido_nomeLabel.Text = "Cedido a"
        '
        'Cedido_nomeTextBox
        '
        Me.Cedido_nomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "cedido_nome", True))
        Me.Cedido_nomeTextBox.MaxLength = 50
        Me.Cedido_nomeTextBox.Location = New System.Drawing.Point(520, 144)
        Me.Cedido_nomeTextBox.Name = "Cedido_nomeTextBox"
        Me.Cedido_nomeTextBox.Size = New System.Drawing.Size(160, 20)
        Me.Cedido_nomeTextBox.TabIndex = 17
        '
        'Cedido_valorLabel
        '
        Cedido_valorLabel.AutoSize = True
        Cedido_valorLabel.BackColor = System.Drawing.Color.White
        Cedido_valorLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Cedido_valorLabel.Location = New System.Drawing.Point(372, 173)
        Cedido_valorLabel.Name = "Cedido_valorLabel"
        Cedido_valorLabel.Text = "Valor recebido"
        '
        'Cedido_valorTextBox
        '
        Me.Cedido_valorTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "cedido_valor", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "N2"))
        Me.Cedido_valorTextBox.Location = New System.Drawing.Point(520, 170)
        Me.Cedido_valorTextBox.Name = "Cedido_valorTextBox"
        Me.Cedido_valorTextBox.Size = New System.Drawing.Size(90, 20)
        Me.Cedido_valorTextBox.TabIndex = 18
        '
        'Saida_dataLabel
        '
        Saida_dataLabel.AutoSize = True
        Saida_dataLabel.BackColor = System.Drawing.Color.White
        Saida_dataLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Saida_dataLabel.Location = New System.Drawing.Point(372, 199)
        Saida_dataLabel.Name = "Saida_dataLabel"
        Saida_dataLabel.Text = "Data da saída"
        '
        'Saida_dataTextBox
        '
        Me.Saida_dataTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "saida_data", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, "", "dd/MM/yyyy"))
        Me.Saida_dataTextBox.Location = New System.Drawing.Point(520, 196)
        Me.Saida_dataTextBox.Name = "Saida_dataTextBox"
        Me.Saida_dataTextBox.Size = New System.Drawing.Size(90, 20)
        Me.Saida_dataTextBox.TabIndex = 19
        '
        'Saida_motivoLabel
        '
        Saida_motivoLabel.AutoSize = True
        Saida_motivoLabel.BackColor = System.Drawing.Color.White
        Saida_motivoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Saida_motivoLabel.Location = New System.Drawing.Point(372, 225)
        Saida_motivoLabel.Name = "Saida_motivoLabel"
        Saida_motivoLabel.Text = "Motivo da saída"
        '
        'Saida_motivoComboBox
        '
        Me.Saida_motivoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "saida_motivo", True))
        Me.Saida_motivoComboBox.FormattingEnabled = True
        Me.Saida_motivoComboBox.Items.AddRange(New Object() {"Óbito", "Fuga", "Roubo"})
        Me.Saida_motivoComboBox.MaxLength = 50
        Me.Saida_motivoComboBox.Location = New System.Drawing.Point(520, 222)
        Me.Saida_motivoComboBox.Name = "Saida_motivoComboBox"
        Me.Saida_motivoComboBox.Size = New System.Drawing.Size(160, 21)
        Me.Saida_motivoComboBox.TabIndex = 20
        '
        'F_temperamentoLabel
        '
        F_temperamentoLabel.AutoSize = True
        F_temperamentoLabel.BackColor = System.Drawing.Color.White
        F_temperamentoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        F_temperamentoLabel.Location = New System.Drawing.Point(372, 251)
        F_temperamentoLabel.Name = "F_temperamentoLabel"
        F_temperamentoLabel.Text = "Temperamento (F)"
        '
        'F_temperamentoComboBox
        '
        Me.F_temperamentoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "f_temperamento", True))
        Me.F_temperamentoComboBox.FormattingEnabled = True
        Me.F_temperamentoComboBox.MaxLength = 2
        Me.F_temperamentoComboBox.Location = New System.Drawing.Point(520, 248)
        Me.F_temperamentoComboBox.Name = "F_temperamentoComboBox"
        Me.F_temperamentoComboBox.Size = New System.Drawing.Size(60, 21)
        Me.F_temperamentoComboBox.TabIndex = 21
        '
        'F_aptidao_maternaLabel
        '
        F_aptidao_maternaLabel.AutoSize = True
        F_aptidao_maternaLabel.BackColor = System.Drawing.Color.White
        F_aptidao_maternaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        F_aptidao_maternaLabel.Location = New System.Drawing.Point(372, 277)
        F_aptidao_maternaLabel.Name = "F_aptidao_maternaLabel"
        F_aptidao_maternaLabel.Text = "Aptidão materna (F)"
        '
        'F_aptidao_maternaComboBox
        '
        Me.F_aptidao_maternaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "f_aptidao_materna", True))
        Me.F_aptidao_maternaComboBox.FormattingEnabled = True
        Me.F_aptidao_maternaComboBox.MaxLength = 2
        Me.F_aptidao_maternaComboBox.Location = New System.Drawing.Point(520, 274)
        Me.F_aptidao_maternaComboBox.Name = "F_aptidao_maternaComboBox"
        Me.F_aptidao_maternaComboBox.Size = New System.Drawing.Size(60, 21)
        Me.F_aptidao_maternaComboBox.TabIndex = 22
        '
        'F_facilidade_copulaLabel
        '
        F_facilidade_copulaLabel.AutoSize = True
        F_facilidade_copulaLabel.BackColor = System.Drawing.Color.White
        F_facilidade_copulaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        F_facilidade_copulaLabel.Location = New System.Drawing.Point(372, 303)
        F_facilidade_copulaLabel.Name = "F_facilidade_copulaLabel"
        F_facilidade_copulaLabel.Text = "Facilidade de cópula (F)"
        '
        'F_facilidade_copulaComboBox
        '
        Me.F_facilidade_copulaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "f_facilidade_copula", True))
        Me.F_facilidade_copulaComboBox.FormattingEnabled = True
        Me.F_facilidade_copulaComboBox.MaxLength = 2
        Me.F_facilidade_copulaComboBox.Location = New System.Drawing.Point(520, 300)
        Me.F_facilidade_copulaComboBox.Name = "F_facilidade_copulaComboBox"
        Me.F_facilidade_copulaComboBox.Size = New System.Drawing.Size(60, 21)
        Me.F_facilidade_copulaComboBox.TabIndex = 23
        '
        'M_cantoLabel
        '
        M_cantoLabel.AutoSize = True
        M_cantoLabel.BackColor = System.Drawing.Color.White
        M_cantoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        M_cantoLabel.Location = New System.Drawing.Point(372, 329)
        M_cantoLabel.Name = "M_cantoLabel"
        M_cantoLabel.Text = "Canto (M)"
        '
        'M_cantoComboBox
        '
        Me.M_cantoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "m_canto", True))
        Me.M_cantoComboBox.FormattingEnabled = True
        Me.M_cantoComboBox.MaxLength = 50
        Me.M_cantoComboBox.Location = New System.Drawing.Point(520, 326)
        Me.M_cantoComboBox.Name = "M_cantoComboBox"
        Me.M_cantoComboBox.Size = New System.Drawing.Size(160, 21)
        Me.M_cantoComboBox.TabIndex = 24
        '
        'M_vozLabel
        '
        M_vozLabel.AutoSize = True
        M_vozLabel.BackColor = System.Drawing.Color.White
        M_vozLabel.ForeColor = System.Drawing.Color.RoyalBlue
        M_vozLabel.Location = New System.Drawing.Point(372, 355)
        M_vozLabel.Name = "M_vozLabel"
        M_vozLabel.Text = "Voz (M)"
        '
        'M_vozComboBox
        '
        Me.M_vozComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "m_voz", True))
        Me.M_vozComboBox.FormattingEnabled = True
        Me.M_vozComboBox.MaxLength = 2
        Me.M_vozComboBox.Location = New System.Drawing.Point(520, 352)
        Me.M_vozComboBox.Name = "M_vozComboBox"
        Me.M_vozComboBox.Size = New System.Drawing.Size(60, 21)
        Me.M_vozComboBox.TabIndex = 25
        '
        'M_andamentoLabel
        '
        M_andamentoLabel.AutoSize = True
        M_andamentoLabel.BackColor = System.Drawing.Color.White
        M_andamentoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        M_andamentoLabel.Location = New System.Drawing.Point(372, 381)
        M_andamentoLabel.Name = "M_andamentoLabel"
        M_andamentoLabel.Text = "Andamento (M)"
        '
        'M_andamentoComboBox
        '
        Me.M_andamentoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "m_andamento", True))
        Me.M_andamentoComboBox.FormattingEnabled = True
        Me.M_andamentoComboBox.MaxLength = 2
        Me.M_andamentoComboBox.Location = New System.Drawing.Point(520, 378)
        Me.M_andamentoComboBox.Name = "M_andamentoComboBox"
        Me.M_andamentoComboBox.Size = New System.Drawing.Size(60, 21)
        Me.M_andamentoComboBox.TabIndex = 26
        '
        'M_melodiaLabel
        '
        M_melodiaLabel.AutoSize = True
        M_melodiaLabel.BackColor = System.Drawing.Color.White
        M_melodiaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        M_melodiaLabel.Location = New System.Drawing.Point(372, 407)
        M_melodiaLabel.Name = "M_melodiaLabel"
        M_melodiaLabel.Text = "Melodia (M)"
        '
        'M_melodiaComboBox
        '
        Me.M_melodiaComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "m_melodia", True))
        Me.M_melodiaComboBox.FormattingEnabled = True
        Me.M_melodiaComboBox.MaxLength = 2
        Me.M_melodiaComboBox.Location = New System.Drawing.Point(520, 404)
        Me.M_melodiaComboBox.Name = "M_melodiaComboBox"
        Me.M_melodiaComboBox.Size = New System.Drawing.Size(60, 21)
        Me.M_melodiaComboBox.TabIndex = 27
        '
        'RepeticaoLabel
        '
        RepeticaoLabel.AutoSize = True
        RepeticaoLabel.BackColor = System.Drawing.Color.White
        RepeticaoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        RepeticaoLabel.Location = New System.Drawing.Point(372, 433)
        RepeticaoLabel.Name = "RepeticaoLabel"
        RepeticaoLabel.Text = "Repetição (M)"
        '
        'RepeticaoComboBox
        '
        Me.RepeticaoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "repeticao", True))
        Me.RepeticaoComboBox.FormattingEnabled = True
        Me.RepeticaoComboBox.MaxLength = 3
        Me.RepeticaoComboBox.Location = New System.Drawing.Point(520, 430)
        Me.RepeticaoComboBox.Name = "RepeticaoComboBox"
        Me.RepeticaoComboBox.Size = New System.Drawing.Size(60, 21)
        Me.RepeticaoComboBox.TabIndex = 28
        '
        'FibraLabel
        '
        FibraLabel.AutoSize = True
        FibraLabel.BackColor = System.Drawing.Color.White
        FibraLabel.ForeColor = System.Drawing.Color.RoyalBlue
        FibraLabel.Location = New System.Drawing.Point(372, 459)
        FibraLabel.Name = "FibraLabel"
        FibraLabel.Text = "Fibra (M)"
        '
        'FibraComboBox
        '
        Me.FibraComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "fibra", True))
        Me.FibraComboBox.FormattingEnabled = True
        Me.FibraComboBox.MaxLength = 3
        Me.FibraComboBox.Location = New System.Drawing.Point(520, 456)
        Me.FibraComboBox.Name = "FibraComboBox"
        Me.FibraComboBox.Size = New System.Drawing.Size(60, 21)
        Me.FibraComboBox.TabIndex = 29
        '
        'ObsLabel
        '
        ObsLabel.AutoSize = True
        ObsLabel.BackColor = System.Drawing.Color.White
        ObsLabel.ForeColor = System.Drawing.Color.RoyalBlue
        ObsLabel.Location = New System.Drawing.Point(12, 355)
        ObsLabel.Name = "ObsLabel"
        ObsLabel.Text = "Observações"
        '
        'ObsTextBox
        '
        Me.ObsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "obs", True))
        Me.ObsTextBox.Multiline = True
        Me.ObsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ObsTextBox.Location = New System.Drawing.Point(150, 352)
        Me.ObsTextBox.Name = "ObsTextBox"
        Me.ObsTextBox.Size = New System.Drawing.Size(210, 120)
        Me.ObsTextBox.TabIndex = 30
        '
        'FotoLabel
        '
        FotoLabel.AutoSize = True
        FotoLabel.BackColor = System.Drawing.Color.White
        FotoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        FotoLabel.Location = New System.Drawing.Point(700, 27)
        FotoLabel.Name = "FotoLabel"
        FotoLabel.Text = "Foto"
        '
        'FotoPictureBox
        '
        Me.FotoPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FotoPictureBox.Location = New System.Drawing.Point(700, 43)
        Me.FotoPictureBox.Name = "FotoPictureBox"
        Me.FotoPictureBox.Size = New System.Drawing.Size(178, 178)
        Me.FotoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FotoPictureBox.TabStop = False
        '
        'bt_foto
        '
        Me.bt_foto.Location = New System.Drawing.Point(700, 227)
        Me.bt_foto.Name = "bt_foto"
        Me.bt_foto.Size = New System.Drawing.Size(86, 23)
        Me.bt_foto.TabIndex = 60
        Me.bt_foto.Text = "Carregar foto"
        Me.bt_foto.UseVisualStyleBackColor = True
        '
        'bt_limpafoto
        '
        Me.bt_limpafoto.Location = New System.Drawing.Point(792, 227)
        Me.bt_limpafoto.Name = "bt_limpafoto"
        Me.bt_limpafoto.Size = New System.Drawing.Size(86, 23)
        Me.bt_limpafoto.TabIndex = 61
        Me.bt_limpafoto.Text = "Limpar foto"
        Me.bt_limpafoto.UseVisualStyleBackColor = True
        '
        'bt_sair
        '
        Me.bt_sair.Location = New System.Drawing.Point(803, 470)
        Me.bt_sair.Name = "bt_sair"
        Me.bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.bt_sair.TabIndex = 63
        Me.bt_sair.Text = "Sair"
        Me.bt_sair.UseVisualStyleBackColor = True
        '
        'bt_menu
        '
        Me.bt_menu.Location = New System.Drawing.Point(722, 470)
        Me.bt_menu.Name = "bt_menu"
        Me.bt_menu.Size = New System.Drawing.Size(75, 23)
        Me.bt_menu.TabIndex = 62
        Me.bt_menu.Text = "Menu"
        Me.bt_menu.UseVisualStyleBackColor = True
        '
        'passaros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(890, 530)
        Me.Controls.Add(AnilhaLabel)
        Me.Controls.Add(Me.AnilhaTextBox)
        Me.Controls.Add(NomeLabel)
        Me.Controls.Add(Me.NomeTextBox)
        Me.Controls.Add(SexoLabel)
        Me.Controls.Add(Me.SexoComboBox)
        Me.Controls.Add(Dt_nascimentoLabel)
        Me.Controls.Add(Me.Dt_nascimentoTextBox)
        Me.Controls.Add(SubespecieLabel)
        Me.Controls.Add(Me.SubespecieComboBox)
        Me.Controls.Add(GeneticaLabel)
        Me.Controls.Add(Me.GeneticaTextBox)
        Me.Controls.Add(PorteLabel)
        Me.Controls.Add(Me.PorteTextBox)
        Me.Controls.Add(SegLabel)
        Me.Controls.Add(Me.SegTextBox)
        Me.Controls.Add(Pai_anilhaLabel)
        Me.Controls.Add(Me.Pai_anilhaTextBox)
        Me.Controls.Add(Pai_nomeLabel)
        Me.Controls.Add(Me.Pai_nomeTextBox)
        Me.Controls.Add(Mae_anilhaLabel)
        Me.Controls.Add(Me.Mae_anilhaTextBox)
        Me.Controls.Add(Mae_nomeLabel)
        Me.Controls.Add(Me.Mae_nomeTextBox)
        Me.Controls.Add(Adquirido_dataLabel)
        Me.Controls.Add(Me.Adquirido_dataTextBox)
        Me.Controls.Add(Adquirido_nomeLabel)
        Me.Controls.Add(Me.Adquirido_nomeTextBox)
        Me.Controls.Add(Adquirido_valorLabel)
        Me.Controls.Add(Me.Adquirido_valorTextBox)
        Me.Controls.Add(Cedido_dataLabel)
        Me.Controls.Add(Me.Cedido_dataTextBox)
        Me.Controls.Add(Cedido_nomeLabel)
        Me.Controls.Add(Me.Cedido_nomeTextBox)
        Me.Controls.Add(Cedido_valorLabel)
        Me.Controls.Add(Me.Cedido_valorTextBox)
        Me.Controls.Add(Saida_dataLabel)
        Me.Controls.Add(Me.Saida_dataTextBox)
        Me.Controls.Add(Saida_motivoLabel)
        Me.Controls.Add(Me.Saida_motivoComboBox)
        Me.Controls.Add(F_temperamentoLabel)
        Me.Controls.Add(Me.F_temperamentoComboBox)
        Me.Controls.Add(F_aptidao_maternaLabel)
        Me.Controls.Add(Me.F_aptidao_maternaComboBox)
        Me.Controls.Add(F_facilidade_copulaLabel)
        Me.Controls.Add(Me.F_facilidade_copulaComboBox)
        Me.Controls.Add(M_cantoLabel)
        Me.Controls.Add(Me.M_cantoComboBox)
        Me.Controls.Add(M_vozLabel)
        Me.Controls.Add(Me.M_vozComboBox)
        Me.Controls.Add(M_andamentoLabel)
        Me.Controls.Add(Me.M_andamentoComboBox)
        Me.Controls.Add(M_melodiaLabel)
        Me.Controls.Add(Me.M_melodiaComboBox)
        Me.Controls.Add(RepeticaoLabel)
        Me.Controls.Add(Me.RepeticaoComboBox)
        Me.Controls.Add(FibraLabel)
        Me.Controls.Add(Me.FibraComboBox)
        Me.Controls.Add(ObsLabel)
        Me.Controls.Add(Me.ObsTextBox)
        Me.Controls.Add(FotoLabel)
        Me.Controls.Add(Me.FotoPictureBox)
        Me.Controls.Add(Me.bt_foto)
        Me.Controls.Add(Me.bt_limpafoto)
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.Controls.Add(Me.PlantelBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "passaros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle para Criação de Passeriformes - Pássaros"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantelBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantelBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlantelBindingNavigator.ResumeLayout(False)
        Me.PlantelBindingNavigator.PerformLayout()
        CType(Me.FotoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents PlantelBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PlantelTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.plantelTableAdapter
    Friend WithEvents SubespeciesTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.subespeciesTableAdapter
    Friend WithEvents CaracteristicasTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.caracteristicasTableAdapter
    Friend WithEvents CantosTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.cantosTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents PlantelBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorAddNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents PlantelBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents AnilhaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SexoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Dt_nascimentoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SubespecieComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GeneticaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PorteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SegTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Pai_anilhaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Pai_nomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Mae_anilhaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Mae_nomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Adquirido_dataTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Adquirido_nomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Adquirido_valorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cedido_dataTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cedido_nomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cedido_valorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Saida_dataTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Saida_motivoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents F_temperamentoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents F_aptidao_maternaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents F_facilidade_copulaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents M_cantoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents M_vozComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents M_andamentoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents M_melodiaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents RepeticaoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FibraComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ObsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FotoPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents bt_foto As System.Windows.Forms.Button
    Friend WithEvents bt_limpafoto As System.Windows.Forms.Button
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
End Class
End Namespace
