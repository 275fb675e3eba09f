Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class vendas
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
        Dim NfLabel As System.Windows.Forms.Label
        Dim NomeLabel As System.Windows.Forms.Label
        Dim Cpf_cnpjLabel As System.Windows.Forms.Label
        Dim Ie_rgLabel As System.Windows.Forms.Label
        Dim ValortotalLabel As System.Windows.Forms.Label
        Dim EnderecoLabel As System.Windows.Forms.Label
        Dim BairroLabel As System.Windows.Forms.Label
        Dim CidadeLabel As System.Windows.Forms.Label
        Dim EstadoLabel As System.Windows.Forms.Label
        Dim CepLabel As System.Windows.Forms.Label
        Dim Ddd1Label As System.Windows.Forms.Label
        Dim Fone1Label As System.Windows.Forms.Label
        Dim Ddd2Label As System.Windows.Forms.Label
        Dim Fone2Label As System.Windows.Forms.Label
        Dim EmailLabel As System.Windows.Forms.Label
        Dim SiteLabel As System.Windows.Forms.Label
        Dim DataemissaoLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(vendas))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BdccpDataSet = New CYDEVEX.bdccpDataSet
        Me.NfBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.NfTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.nfTableAdapter
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
        Me.NfBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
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
        Me.NfBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.BT_psqnf = New System.Windows.Forms.ToolStripButton
        Me.NfTextBox = New System.Windows.Forms.TextBox
        Me.NomeTextBox = New System.Windows.Forms.TextBox
        Me.Cpf_cnpjTextBox = New System.Windows.Forms.TextBox
        Me.Ie_rgTextBox = New System.Windows.Forms.TextBox
        Me.ValortotalTextBox = New System.Windows.Forms.TextBox
        Me.EnderecoTextBox = New System.Windows.Forms.TextBox
        Me.BairroTextBox = New System.Windows.Forms.TextBox
        Me.CidadeTextBox = New System.Windows.Forms.TextBox
        Me.EstadoComboBox = New System.Windows.Forms.ComboBox
        Me.CepMaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.Ddd1MaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.Fone1MaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.Ddd2MaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.Fone2MaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.EmailTextBox = New System.Windows.Forms.TextBox
        Me.SiteTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DataemissaoMaskedTextBox = New System.Windows.Forms.MaskedTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ObsTextBox = New System.Windows.Forms.TextBox
        Me.bt_sair = New System.Windows.Forms.Button
        Me.bt_menu = New System.Windows.Forms.Button
        NfLabel = New System.Windows.Forms.Label
        NomeLabel = New System.Windows.Forms.Label
        Cpf_cnpjLabel = New System.Windows.Forms.Label
        Ie_rgLabel = New System.Windows.Forms.Label
        ValortotalLabel = New System.Windows.Forms.Label
        EnderecoLabel = New System.Windows.Forms.Label
        BairroLabel = New System.Windows.Forms.Label
        CidadeLabel = New System.Windows.Forms.Label
        EstadoLabel = New System.Windows.Forms.Label
        CepLabel = New System.Windows.Forms.Label
        Ddd1Label = New System.Windows.Forms.Label
        Fone1Label = New System.Windows.Forms.Label
        Ddd2Label = New System.Windows.Forms.Label
        Fone2Label = New System.Windows.Forms.Label
        EmailLabel = New System.Windows.Forms.Label
        SiteLabel = New System.Windows.Forms.Label
        DataemissaoLabel = New System.Windows.Forms.Label
        Me.MenuStrip1.SuspendLayout()
        CType(Me.BdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NfBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NfBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NfBindingNavigator.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'NfLabel
        '
        resources.ApplyResources(NfLabel, "NfLabel")
        NfLabel.ForeColor = System.Drawing.SystemColors.ControlText
        NfLabel.Name = "NfLabel"
        '
        'NomeLabel
        '
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.Name = "NomeLabel"
        '
        'Cpf_cnpjLabel
        '
        resources.ApplyResources(Cpf_cnpjLabel, "Cpf_cnpjLabel")
        Cpf_cnpjLabel.Name = "Cpf_cnpjLabel"
        '
        'Ie_rgLabel
        '
        resources.ApplyResources(Ie_rgLabel, "Ie_rgLabel")
        Ie_rgLabel.Name = "Ie_rgLabel"
        '
        'ValortotalLabel
        '
        resources.ApplyResources(ValortotalLabel, "ValortotalLabel")
        ValortotalLabel.ForeColor = System.Drawing.SystemColors.ControlText
        ValortotalLabel.Name = "ValortotalLabel"
        '
        'EnderecoLabel
        '
        resources.ApplyResources(EnderecoLabel, "EnderecoLabel")
        EnderecoLabel.Name = "EnderecoLabel"
        '
        'BairroLabel
        '
        resources.ApplyResources(BairroLabel, "BairroLabel")
        BairroLabel.Name = "BairroLabel"
        '
        'CidadeLabel
        '
        resources.ApplyResources(CidadeLabel, "CidadeLabel")
        CidadeLabel.Name = "CidadeLabel"
        '
        'EstadoLabel
        '
        resources.ApplyResources(EstadoLabel, "EstadoLabel")
        EstadoLabel.Name = "EstadoLabel"
        '
        'CepLabel
        '
        resources.ApplyResources(CepLabel, "CepLabel")
        CepLabel.Name = "CepLabel"
        '
        'Ddd1Label
        '
        resources.ApplyResources(Ddd1Label, "Ddd1Label")
        Ddd1Label.Name = "Ddd1Label"
        '
        'Fone1Label
        '
        resources.ApplyResources(Fone1Label, "Fone1Label")
        Fone1Label.Name = "Fone1Label"
        '
        'Ddd2Label
        '
        resources.ApplyResources(Ddd2Label, "Ddd2Label")
        Ddd2Label.Name = "Ddd2Label"
        '
        'Fone2Label
        '
        resources.ApplyResources(Fone2Label, "Fone2Label")
        Fone2Label.Name = "Fone2Label"
        '
        'EmailLabel
        '
        resources.ApplyResources(EmailLabel, "EmailLabel")
        EmailLabel.Name = "EmailLabel"
        '
        'SiteLabel
        '
        resources.ApplyResources(SiteLabel, "SiteLabel")
        SiteLabel.Name = "SiteLabel"
        '
        'DataemissaoLabel
        '
        resources.ApplyResources(DataemissaoLabel, "DataemissaoLabel")
        DataemissaoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        DataemissaoLabel.Name = "DataemissaoLabel"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SobreToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'SobreToolStripMenuItem
        '
        Me.SobreToolStripMenuItem.Name = "SobreToolStripMenuItem"
        resources.ApplyResources(Me.SobreToolStripMenuItem, "SobreToolStripMenuItem")
        '
        'BdccpDataSet
        '
        Me.BdccpDataSet.DataSetName = "bdccpDataSet"
        Me.BdccpDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'NfBindingSource
        '
        Me.NfBindingSource.DataMember = "nf"
        Me.NfBindingSource.DataSource = Me.BdccpDataSet
        '
        'NfTableAdapter
        '
        Me.NfTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.cantosTableAdapter = Nothing
        Me.TableAdapterManager.caracteristicasTableAdapter = Nothing
        Me.TableAdapterManager.despesasTableAdapter = Nothing
        Me.TableAdapterManager.doencasTableAdapter = Nothing
        Me.TableAdapterManager.nfTableAdapter = Me.NfTableAdapter
        Me.TableAdapterManager.outrocriatorioTableAdapter = Nothing
        Me.TableAdapterManager.pessoasTableAdapter = Nothing
        Me.TableAdapterManager.plantelTableAdapter = Nothing
        Me.TableAdapterManager.reproducaoTableAdapter = Nothing
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'NfBindingNavigator
        '
        Me.NfBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.NfBindingNavigator.BindingSource = Me.NfBindingSource
        Me.NfBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.NfBindingNavigator.CountItemFormat = "de {0}"
        Me.NfBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        resources.ApplyResources(Me.NfBindingNavigator, "NfBindingNavigator")
        Me.NfBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.NfBindingNavigatorSaveItem, Me.BT_psqnf})
        Me.NfBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.NfBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.NfBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.NfBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.NfBindingNavigator.Name = "NfBindingNavigator"
        Me.NfBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        resources.ApplyResources(Me.BindingNavigatorCountItem, "BindingNavigatorCountItem")
        '
        'BindingNavigatorDeleteItem
        '
        Me.BindingNavigatorDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorDeleteItem, "BindingNavigatorDeleteItem")
        Me.BindingNavigatorDeleteItem.Name = "BindingNavigatorDeleteItem"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveFirstItem, "BindingNavigatorMoveFirstItem")
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMovePreviousItem, "BindingNavigatorMovePreviousItem")
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        resources.ApplyResources(Me.BindingNavigatorSeparator, "BindingNavigatorSeparator")
        '
        'BindingNavigatorPositionItem
        '
        resources.ApplyResources(Me.BindingNavigatorPositionItem, "BindingNavigatorPositionItem")
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        resources.ApplyResources(Me.BindingNavigatorSeparator1, "BindingNavigatorSeparator1")
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveNextItem, "BindingNavigatorMoveNextItem")
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveLastItem, "BindingNavigatorMoveLastItem")
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        resources.ApplyResources(Me.BindingNavigatorSeparator2, "BindingNavigatorSeparator2")
        '
        'NfBindingNavigatorSaveItem
        '
        Me.NfBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NfBindingNavigatorSaveItem, "NfBindingNavigatorSaveItem")
        Me.NfBindingNavigatorSaveItem.Name = "NfBindingNavigatorSaveItem"
        '
        'BT_psqnf
        '
        resources.ApplyResources(Me.BT_psqnf, "BT_psqnf")
        Me.BT_psqnf.Name = "BT_psqnf"
        '
        'NfTextBox
        '
        Me.NfTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "nf", True))
        resources.ApplyResources(Me.NfTextBox, "NfTextBox")
        Me.NfTextBox.Name = "NfTextBox"
        '
        'NomeTextBox
        '
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "nome", True))
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.Name = "NomeTextBox"
        '
        'Cpf_cnpjTextBox
        '
        Me.Cpf_cnpjTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "cpf_cnpj", True))
        resources.ApplyResources(Me.Cpf_cnpjTextBox, "Cpf_cnpjTextBox")
        Me.Cpf_cnpjTextBox.Name = "Cpf_cnpjTextBox"
        '
        'Ie_rgTextBox
        '
        Me.Ie_rgTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "ie_rg", True))
        resources.ApplyResources(Me.Ie_rgTextBox, "Ie_rgTextBox")
        Me.Ie_rgTextBox.Name = "Ie_rgTextBox"
        '
        'ValortotalTextBox
        '
        Me.ValortotalTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "valortotal", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "C2"))
        resources.ApplyResources(Me.ValortotalTextBox, "ValortotalTextBox")
        Me.ValortotalTextBox.Name = "ValortotalTextBox"
        '
        'EnderecoTextBox
        '
        Me.EnderecoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "endereco", True))
        resources.ApplyResources(Me.EnderecoTextBox, "EnderecoTextBox")
        Me.EnderecoTextBox.Name = "EnderecoTextBox"
        '
        'BairroTextBox
        '
        Me.BairroTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "bairro", True))
        resources.ApplyResources(Me.BairroTextBox, "BairroTextBox")
        Me.BairroTextBox.Name = "BairroTextBox"
        '
        'CidadeTextBox
        '
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "cidade", True))
        resources.ApplyResources(Me.CidadeTextBox, "CidadeTextBox")
        Me.CidadeTextBox.Name = "CidadeTextBox"
        '
        'EstadoComboBox
        '
        Me.EstadoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "estado", True))
        Me.EstadoComboBox.FormattingEnabled = True
        Me.EstadoComboBox.Items.AddRange(New Object() {resources.GetString("EstadoComboBox.Items"), resources.GetString("EstadoComboBox.Items1"), resources.GetString("EstadoComboBox.Items2"), resources.GetString("EstadoComboBox.Items3"), resources.GetString("EstadoComboBox.Items4"), resources.GetString("EstadoComboBox.Items5"), resources.GetString("EstadoComboBox.Items6"), resources.GetString("EstadoComboBox.Items7"), resources.GetString("EstadoComboBox.Items8"), resources.GetString("EstadoComboBox.Items9"), resources.GetString("EstadoComboBox.Items10"), resources.GetString("EstadoComboBox.Items11"), resources.GetString("EstadoComboBox.Items12"), resources.GetString("EstadoComboBox.Items13"), resources.GetString("EstadoComboBox.Items14"), resources.GetString("EstadoComboBox.Items15"), resources.GetString("EstadoComboBox.Items16"), resources.GetString("EstadoComboBox.Items17"), resources.GetString("EstadoComboBox.Items18"), resources.GetString("EstadoComboBox.Items19"), resources.GetString("EstadoComboBox.Items20"), resources.GetString("EstadoComboBox.Items21"), resources.GetString("EstadoComboBox.Items22"), resources.GetString("EstadoComboBox.Items23"), resources.GetString("EstadoComboBox.Items24"), resources.GetString("EstadoComboBox.Items25"), resources.GetString("EstadoComboBox.Items26")})
        resources.ApplyResources(Me.EstadoComboBox, "EstadoComboBox")
        Me.EstadoComboBox.Name = "EstadoComboBox"
        '
        'CepMaskedTextBox
        '
        Me.CepMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "cep", True))
        resources.ApplyResources(Me.CepMaskedTextBox, "CepMaskedTextBox")
        Me.CepMaskedTextBox.Name = "CepMaskedTextBox"
        '
        'Ddd1MaskedTextBox
        '
        Me.Ddd1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "ddd1", True))
        resources.ApplyResources(Me.Ddd1MaskedTextBox, "Ddd1MaskedTextBox")
        Me.Ddd1MaskedTextBox.Name = "Ddd1MaskedTextBox"
        '
        'Fone1MaskedTextBox
        '
        Me.Fone1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "fone1", True))
        resources.ApplyResources(Me.Fone1MaskedTextBox, "Fone1MaskedTextBox")
        Me.Fone1MaskedTextBox.Name = "Fone1MaskedTextBox"
        '
        'Ddd2MaskedTextBox
        '
        Me.Ddd2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "ddd2", True))
        resources.ApplyResources(Me.Ddd2MaskedTextBox, "Ddd2MaskedTextBox")
        Me.Ddd2MaskedTextBox.Name = "Ddd2MaskedTextBox"
        '
        'Fone2MaskedTextBox
        '
        Me.Fone2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "fone2", True))
        resources.ApplyResources(Me.Fone2MaskedTextBox, "Fone2MaskedTextBox")
        Me.Fone2MaskedTextBox.Name = "Fone2MaskedTextBox"
        '
        'EmailTextBox
        '
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "email", True))
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.Name = "EmailTextBox"
        '
        'SiteTextBox
        '
        Me.SiteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "site", True))
        resources.ApplyResources(Me.SiteTextBox, "SiteTextBox")
        Me.SiteTextBox.Name = "SiteTextBox"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(DataemissaoLabel)
        Me.GroupBox1.Controls.Add(Me.NfTextBox)
        Me.GroupBox1.Controls.Add(Me.DataemissaoMaskedTextBox)
        Me.GroupBox1.Controls.Add(NfLabel)
        Me.GroupBox1.Controls.Add(ValortotalLabel)
        Me.GroupBox1.Controls.Add(Me.ValortotalTextBox)
        Me.GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'DataemissaoMaskedTextBox
        '
        Me.DataemissaoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "dataemissao", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.DataemissaoMaskedTextBox, "DataemissaoMaskedTextBox")
        Me.DataemissaoMaskedTextBox.Name = "DataemissaoMaskedTextBox"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.NomeTextBox)
        Me.GroupBox2.Controls.Add(NomeLabel)
        Me.GroupBox2.Controls.Add(Ie_rgLabel)
        Me.GroupBox2.Controls.Add(Cpf_cnpjLabel)
        Me.GroupBox2.Controls.Add(Me.Ie_rgTextBox)
        Me.GroupBox2.Controls.Add(Me.Cpf_cnpjTextBox)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(EnderecoLabel)
        Me.GroupBox3.Controls.Add(Me.CidadeTextBox)
        Me.GroupBox3.Controls.Add(CidadeLabel)
        Me.GroupBox3.Controls.Add(CepLabel)
        Me.GroupBox3.Controls.Add(EstadoLabel)
        Me.GroupBox3.Controls.Add(Me.CepMaskedTextBox)
        Me.GroupBox3.Controls.Add(Me.BairroTextBox)
        Me.GroupBox3.Controls.Add(Me.EstadoComboBox)
        Me.GroupBox3.Controls.Add(Me.EnderecoTextBox)
        Me.GroupBox3.Controls.Add(BairroLabel)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.Ddd1MaskedTextBox)
        Me.GroupBox4.Controls.Add(Ddd1Label)
        Me.GroupBox4.Controls.Add(Me.Fone1MaskedTextBox)
        Me.GroupBox4.Controls.Add(Fone1Label)
        Me.GroupBox4.Controls.Add(SiteLabel)
        Me.GroupBox4.Controls.Add(EmailLabel)
        Me.GroupBox4.Controls.Add(Me.SiteTextBox)
        Me.GroupBox4.Controls.Add(Fone2Label)
        Me.GroupBox4.Controls.Add(Me.EmailTextBox)
        Me.GroupBox4.Controls.Add(Ddd2Label)
        Me.GroupBox4.Controls.Add(Me.Fone2MaskedTextBox)
        Me.GroupBox4.Controls.Add(Me.Ddd2MaskedTextBox)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.ObsTextBox)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'ObsTextBox
        '
        Me.ObsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.NfBindingSource, "obs", True))
        resources.ApplyResources(Me.ObsTextBox, "ObsTextBox")
        Me.ObsTextBox.Name = "ObsTextBox"
        '
        'bt_sair
        '
        resources.ApplyResources(Me.bt_sair, "bt_sair")
        Me.bt_sair.Name = "bt_sair"
        Me.bt_sair.UseVisualStyleBackColor = True
        '
        'bt_menu
        '
        resources.ApplyResources(Me.bt_menu, "bt_menu")
        Me.bt_menu.Name = "bt_menu"
        Me.bt_menu.UseVisualStyleBackColor = True
        '
        'vendas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.NfBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "vendas"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.BdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NfBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NfBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NfBindingNavigator.ResumeLayout(False)
        Me.NfBindingNavigator.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents NfBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents NfTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.nfTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents NfBindingNavigator As System.Windows.Forms.BindingNavigator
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
    Friend WithEvents NfBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents NfTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cpf_cnpjTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Ie_rgTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ValortotalTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EnderecoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BairroTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CidadeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EstadoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CepMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Ddd1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Fone1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Ddd2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Fone2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents EmailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SiteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataemissaoMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ObsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents BT_psqnf As System.Windows.Forms.ToolStripButton
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
End Class
End Namespace
