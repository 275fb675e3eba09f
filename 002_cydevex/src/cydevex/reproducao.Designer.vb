Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class reproducao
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
        Me.components = New System.ComponentModel.Container()
        Dim Rep_anilha_paiLabel As System.Windows.Forms.Label
        Dim Rep_anilha_maeLabel As System.Windows.Forms.Label
        Dim Qtde_totovosLabel As System.Windows.Forms.Label
        Dim Qtde_cascamoleLabel As System.Windows.Forms.Label
        Dim Qtde_quebradosLabel As System.Windows.Forms.Label
        Dim Qtde_inferteisLabel As System.Windows.Forms.Label
        Dim Arrancapenas_ninhoLabel As System.Windows.Forms.Label
        Dim Arrancapenas_filhotesLabel As System.Windows.Forms.Label
        Dim Filhote_anilha1Label As System.Windows.Forms.Label
        Dim Filhote_anilha2Label As System.Windows.Forms.Label
        Dim Filhote_anilha3Label As System.Windows.Forms.Label
        Dim ObsLabel As System.Windows.Forms.Label
        Dim Bota_foraninhoLabel As System.Windows.Forms.Label
        Dim Choca_corretamenteLabel As System.Windows.Forms.Label
        Dim Trata_corretamenteLabel As System.Windows.Forms.Label
        Dim Agressiva_filhotesLabel As System.Windows.Forms.Label
        Dim Gala_data1Label As System.Windows.Forms.Label
        Dim Gala_data2Label As System.Windows.Forms.Label
        Dim Gala_data3Label As System.Windows.Forms.Label
        Dim Gala_data4Label As System.Windows.Forms.Label
        Dim Data_pri_ovoLabel As System.Windows.Forms.Label
        Dim Data_nascimentoLabel As System.Windows.Forms.Label
        Dim Data_saida_ninhoLabel As System.Windows.Forms.Label
        Dim Data_sep_paisLabel As System.Windows.Forms.Label
        Dim Filhote_anilha4Label As System.Windows.Forms.Label
        Dim Filhote_anilha5Label As System.Windows.Forms.Label
        Dim Filhote_anilha6Label As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(reproducao))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.bdccpDataSet = New CYDEVEX.bdccpDataSet()
        Me.ReproducaoBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ReproducaoTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.reproducaoTableAdapter()
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager()
        Me.PlantelTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.plantelTableAdapter()
        Me.ReproducaoBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReproducaoBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bt_inclfilh = New System.Windows.Forms.ToolStripButton()
        Me.Rep_anilha_paiComboBox = New System.Windows.Forms.ComboBox()
        Me.PlantelBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Rep_anilha_maeComboBox = New System.Windows.Forms.ComboBox()
        Me.PlantelBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Arrancapenas_ninhoComboBox = New System.Windows.Forms.ComboBox()
        Me.Arrancapenas_filhotesComboBox = New System.Windows.Forms.ComboBox()
        Me.ObsTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Qtde_inferteisTextBox = New System.Windows.Forms.TextBox()
        Me.Qtde_quebradosTextBox = New System.Windows.Forms.TextBox()
        Me.Qtde_cascamoleTextBox = New System.Windows.Forms.TextBox()
        Me.Qtde_totovosTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Data_sep_paisMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Data_saida_ninhoMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Data_nascimentoMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Data_pri_ovoMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Filhote_anilha6TextBox = New System.Windows.Forms.TextBox()
        Me.Filhote_anilha5TextBox = New System.Windows.Forms.TextBox()
        Me.Filhote_anilha4TextBox = New System.Windows.Forms.TextBox()
        Me.Filhote_anilha3TextBox = New System.Windows.Forms.TextBox()
        Me.Filhote_anilha2TextBox = New System.Windows.Forms.TextBox()
        Me.Filhote_anilha1TextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Agressiva_filhotesComboBox = New System.Windows.Forms.ComboBox()
        Me.Trata_corretamenteComboBox = New System.Windows.Forms.ComboBox()
        Me.Choca_corretamenteComboBox = New System.Windows.Forms.ComboBox()
        Me.Bota_foraninhoComboBox = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.N_registroTextBox = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Gala_data1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_hora1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_data2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_hora2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_data3MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_hora3MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_data4MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Gala_hora4MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PrintForm = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.bt_sair = New System.Windows.Forms.Button()
        Me.bt_menu = New System.Windows.Forms.Button()
        Rep_anilha_paiLabel = New System.Windows.Forms.Label()
        Rep_anilha_maeLabel = New System.Windows.Forms.Label()
        Qtde_totovosLabel = New System.Windows.Forms.Label()
        Qtde_cascamoleLabel = New System.Windows.Forms.Label()
        Qtde_quebradosLabel = New System.Windows.Forms.Label()
        Qtde_inferteisLabel = New System.Windows.Forms.Label()
        Arrancapenas_ninhoLabel = New System.Windows.Forms.Label()
        Arrancapenas_filhotesLabel = New System.Windows.Forms.Label()
        Filhote_anilha1Label = New System.Windows.Forms.Label()
        Filhote_anilha2Label = New System.Windows.Forms.Label()
        Filhote_anilha3Label = New System.Windows.Forms.Label()
        ObsLabel = New System.Windows.Forms.Label()
        Bota_foraninhoLabel = New System.Windows.Forms.Label()
        Choca_corretamenteLabel = New System.Windows.Forms.Label()
        Trata_corretamenteLabel = New System.Windows.Forms.Label()
        Agressiva_filhotesLabel = New System.Windows.Forms.Label()
        Gala_data1Label = New System.Windows.Forms.Label()
        Gala_data2Label = New System.Windows.Forms.Label()
        Gala_data3Label = New System.Windows.Forms.Label()
        Gala_data4Label = New System.Windows.Forms.Label()
        Data_pri_ovoLabel = New System.Windows.Forms.Label()
        Data_nascimentoLabel = New System.Windows.Forms.Label()
        Data_saida_ninhoLabel = New System.Windows.Forms.Label()
        Data_sep_paisLabel = New System.Windows.Forms.Label()
        Filhote_anilha4Label = New System.Windows.Forms.Label()
        Filhote_anilha5Label = New System.Windows.Forms.Label()
        Filhote_anilha6Label = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReproducaoBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReproducaoBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ReproducaoBindingNavigator.SuspendLayout()
        CType(Me.PlantelBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantelBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Rep_anilha_paiLabel
        '
        resources.ApplyResources(Rep_anilha_paiLabel, "Rep_anilha_paiLabel")
        Rep_anilha_paiLabel.BackColor = System.Drawing.Color.White
        Rep_anilha_paiLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Rep_anilha_paiLabel.Name = "Rep_anilha_paiLabel"
        '
        'Rep_anilha_maeLabel
        '
        resources.ApplyResources(Rep_anilha_maeLabel, "Rep_anilha_maeLabel")
        Rep_anilha_maeLabel.BackColor = System.Drawing.Color.White
        Rep_anilha_maeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Rep_anilha_maeLabel.Name = "Rep_anilha_maeLabel"
        '
        'Qtde_totovosLabel
        '
        resources.ApplyResources(Qtde_totovosLabel, "Qtde_totovosLabel")
        Qtde_totovosLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Qtde_totovosLabel.Name = "Qtde_totovosLabel"
        '
        'Qtde_cascamoleLabel
        '
        resources.ApplyResources(Qtde_cascamoleLabel, "Qtde_cascamoleLabel")
        Qtde_cascamoleLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Qtde_cascamoleLabel.Name = "Qtde_cascamoleLabel"
        '
        'Qtde_quebradosLabel
        '
        resources.ApplyResources(Qtde_quebradosLabel, "Qtde_quebradosLabel")
        Qtde_quebradosLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Qtde_quebradosLabel.Name = "Qtde_quebradosLabel"
        '
        'Qtde_inferteisLabel
        '
        resources.ApplyResources(Qtde_inferteisLabel, "Qtde_inferteisLabel")
        Qtde_inferteisLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Qtde_inferteisLabel.Name = "Qtde_inferteisLabel"
        '
        'Arrancapenas_ninhoLabel
        '
        resources.ApplyResources(Arrancapenas_ninhoLabel, "Arrancapenas_ninhoLabel")
        Arrancapenas_ninhoLabel.BackColor = System.Drawing.Color.White
        Arrancapenas_ninhoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Arrancapenas_ninhoLabel.Name = "Arrancapenas_ninhoLabel"
        '
        'Arrancapenas_filhotesLabel
        '
        resources.ApplyResources(Arrancapenas_filhotesLabel, "Arrancapenas_filhotesLabel")
        Arrancapenas_filhotesLabel.BackColor = System.Drawing.Color.White
        Arrancapenas_filhotesLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Arrancapenas_filhotesLabel.Name = "Arrancapenas_filhotesLabel"
        '
        'Filhote_anilha1Label
        '
        resources.ApplyResources(Filhote_anilha1Label, "Filhote_anilha1Label")
        Filhote_anilha1Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Filhote_anilha1Label.Name = "Filhote_anilha1Label"
        '
        'Filhote_anilha2Label
        '
        resources.ApplyResources(Filhote_anilha2Label, "Filhote_anilha2Label")
        Filhote_anilha2Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Filhote_anilha2Label.Name = "Filhote_anilha2Label"
        '
        'Filhote_anilha3Label
        '
        resources.ApplyResources(Filhote_anilha3Label, "Filhote_anilha3Label")
        Filhote_anilha3Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Filhote_anilha3Label.Name = "Filhote_anilha3Label"
        '
        'ObsLabel
        '
        resources.ApplyResources(ObsLabel, "ObsLabel")
        ObsLabel.BackColor = System.Drawing.Color.White
        ObsLabel.ForeColor = System.Drawing.Color.RoyalBlue
        ObsLabel.Name = "ObsLabel"
        '
        'Bota_foraninhoLabel
        '
        resources.ApplyResources(Bota_foraninhoLabel, "Bota_foraninhoLabel")
        Bota_foraninhoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Bota_foraninhoLabel.Name = "Bota_foraninhoLabel"
        '
        'Choca_corretamenteLabel
        '
        resources.ApplyResources(Choca_corretamenteLabel, "Choca_corretamenteLabel")
        Choca_corretamenteLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Choca_corretamenteLabel.Name = "Choca_corretamenteLabel"
        '
        'Trata_corretamenteLabel
        '
        resources.ApplyResources(Trata_corretamenteLabel, "Trata_corretamenteLabel")
        Trata_corretamenteLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Trata_corretamenteLabel.Name = "Trata_corretamenteLabel"
        '
        'Agressiva_filhotesLabel
        '
        resources.ApplyResources(Agressiva_filhotesLabel, "Agressiva_filhotesLabel")
        Agressiva_filhotesLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Agressiva_filhotesLabel.Name = "Agressiva_filhotesLabel"
        '
        'Gala_data1Label
        '
        resources.ApplyResources(Gala_data1Label, "Gala_data1Label")
        Gala_data1Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Gala_data1Label.Name = "Gala_data1Label"
        '
        'Gala_data2Label
        '
        resources.ApplyResources(Gala_data2Label, "Gala_data2Label")
        Gala_data2Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Gala_data2Label.Name = "Gala_data2Label"
        '
        'Gala_data3Label
        '
        resources.ApplyResources(Gala_data3Label, "Gala_data3Label")
        Gala_data3Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Gala_data3Label.Name = "Gala_data3Label"
        '
        'Gala_data4Label
        '
        resources.ApplyResources(Gala_data4Label, "Gala_data4Label")
        Gala_data4Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Gala_data4Label.Name = "Gala_data4Label"
        '
        'Data_pri_ovoLabel
        '
        resources.ApplyResources(Data_pri_ovoLabel, "Data_pri_ovoLabel")
        Data_pri_ovoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Data_pri_ovoLabel.Name = "Data_pri_ovoLabel"
        '
        'Data_nascimentoLabel
        '
        resources.ApplyResources(Data_nascimentoLabel, "Data_nascimentoLabel")
        Data_nascimentoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Data_nascimentoLabel.Name = "Data_nascimentoLabel"
        '
        'Data_saida_ninhoLabel
        '
        resources.ApplyResources(Data_saida_ninhoLabel, "Data_saida_ninhoLabel")
        Data_saida_ninhoLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Data_saida_ninhoLabel.Name = "Data_saida_ninhoLabel"
        '
        'Data_sep_paisLabel
        '
        resources.ApplyResources(Data_sep_paisLabel, "Data_sep_paisLabel")
        Data_sep_paisLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Data_sep_paisLabel.Name = "Data_sep_paisLabel"
        '
        'Filhote_anilha4Label
        '
        resources.ApplyResources(Filhote_anilha4Label, "Filhote_anilha4Label")
        Filhote_anilha4Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Filhote_anilha4Label.Name = "Filhote_anilha4Label"
        '
        'Filhote_anilha5Label
        '
        resources.ApplyResources(Filhote_anilha5Label, "Filhote_anilha5Label")
        Filhote_anilha5Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Filhote_anilha5Label.Name = "Filhote_anilha5Label"
        '
        'Filhote_anilha6Label
        '
        resources.ApplyResources(Filhote_anilha6Label, "Filhote_anilha6Label")
        Filhote_anilha6Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Filhote_anilha6Label.Name = "Filhote_anilha6Label"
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
        'bdccpDataSet
        '
        Me.bdccpDataSet.DataSetName = "bdccpDataSet"
        Me.bdccpDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ReproducaoBindingSource
        '
        Me.ReproducaoBindingSource.DataMember = "reproducao"
        Me.ReproducaoBindingSource.DataSource = Me.bdccpDataSet
        '
        'ReproducaoTableAdapter
        '
        Me.ReproducaoTableAdapter.ClearBeforeFill = True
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
        Me.TableAdapterManager.reproducaoTableAdapter = Me.ReproducaoTableAdapter
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'PlantelTableAdapter
        '
        Me.PlantelTableAdapter.ClearBeforeFill = True
        '
        'ReproducaoBindingNavigator
        '
        Me.ReproducaoBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.ReproducaoBindingNavigator.BindingSource = Me.ReproducaoBindingSource
        Me.ReproducaoBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.ReproducaoBindingNavigator.CountItemFormat = "de {0}"
        Me.ReproducaoBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        resources.ApplyResources(Me.ReproducaoBindingNavigator, "ReproducaoBindingNavigator")
        Me.ReproducaoBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.ReproducaoBindingNavigatorSaveItem, Me.ToolStripPrint, Me.ToolStripSeparator1, Me.bt_inclfilh})
        Me.ReproducaoBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.ReproducaoBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.ReproducaoBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.ReproducaoBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.ReproducaoBindingNavigator.Name = "ReproducaoBindingNavigator"
        Me.ReproducaoBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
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
        'ReproducaoBindingNavigatorSaveItem
        '
        Me.ReproducaoBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ReproducaoBindingNavigatorSaveItem, "ReproducaoBindingNavigatorSaveItem")
        Me.ReproducaoBindingNavigatorSaveItem.Name = "ReproducaoBindingNavigatorSaveItem"
        '
        'ToolStripPrint
        '
        Me.ToolStripPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripPrint, "ToolStripPrint")
        Me.ToolStripPrint.Name = "ToolStripPrint"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'bt_inclfilh
        '
        Me.bt_inclfilh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.bt_inclfilh, "bt_inclfilh")
        Me.bt_inclfilh.Name = "bt_inclfilh"
        '
        'Rep_anilha_paiComboBox
        '
        Me.Rep_anilha_paiComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "rep_anilha_pai", True))
        Me.Rep_anilha_paiComboBox.DataSource = Me.PlantelBindingSource
        Me.Rep_anilha_paiComboBox.DisplayMember = "anilha"
        Me.Rep_anilha_paiComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Rep_anilha_paiComboBox, "Rep_anilha_paiComboBox")
        Me.Rep_anilha_paiComboBox.Name = "Rep_anilha_paiComboBox"
        Me.ToolTip1.SetToolTip(Me.Rep_anilha_paiComboBox, resources.GetString("Rep_anilha_paiComboBox.ToolTip"))
        Me.Rep_anilha_paiComboBox.ValueMember = "anilha"
        '
        'PlantelBindingSource
        '
        Me.PlantelBindingSource.DataMember = "plantel"
        Me.PlantelBindingSource.DataSource = Me.bdccpDataSet
        Me.PlantelBindingSource.Filter = "(sexo = 'm') AND (cedido_nome ='') AND (saida_motivo ='')"
        '
        'Rep_anilha_maeComboBox
        '
        Me.Rep_anilha_maeComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "rep_anilha_mae", True))
        Me.Rep_anilha_maeComboBox.DataSource = Me.PlantelBindingSource1
        Me.Rep_anilha_maeComboBox.DisplayMember = "anilha"
        Me.Rep_anilha_maeComboBox.FormattingEnabled = True
        resources.ApplyResources(Me.Rep_anilha_maeComboBox, "Rep_anilha_maeComboBox")
        Me.Rep_anilha_maeComboBox.Name = "Rep_anilha_maeComboBox"
        Me.ToolTip1.SetToolTip(Me.Rep_anilha_maeComboBox, resources.GetString("Rep_anilha_maeComboBox.ToolTip"))
        Me.Rep_anilha_maeComboBox.ValueMember = "anilha"
        '
        'PlantelBindingSource1
        '
        Me.PlantelBindingSource1.DataMember = "plantel"
        Me.PlantelBindingSource1.DataSource = Me.bdccpDataSet
        Me.PlantelBindingSource1.Filter = "(sexo = 'f') AND (cedido_nome ='') AND (saida_motivo ='')"
        '
        'Arrancapenas_ninhoComboBox
        '
        Me.Arrancapenas_ninhoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "arrancapenas_ninho", True))
        Me.Arrancapenas_ninhoComboBox.FormattingEnabled = True
        Me.Arrancapenas_ninhoComboBox.Items.AddRange(New Object() {resources.GetString("Arrancapenas_ninhoComboBox.Items"), resources.GetString("Arrancapenas_ninhoComboBox.Items1")})
        resources.ApplyResources(Me.Arrancapenas_ninhoComboBox, "Arrancapenas_ninhoComboBox")
        Me.Arrancapenas_ninhoComboBox.Name = "Arrancapenas_ninhoComboBox"
        Me.ToolTip1.SetToolTip(Me.Arrancapenas_ninhoComboBox, resources.GetString("Arrancapenas_ninhoComboBox.ToolTip"))
        '
        'Arrancapenas_filhotesComboBox
        '
        Me.Arrancapenas_filhotesComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "arrancapenas_filhotes", True))
        Me.Arrancapenas_filhotesComboBox.FormattingEnabled = True
        Me.Arrancapenas_filhotesComboBox.Items.AddRange(New Object() {resources.GetString("Arrancapenas_filhotesComboBox.Items"), resources.GetString("Arrancapenas_filhotesComboBox.Items1")})
        resources.ApplyResources(Me.Arrancapenas_filhotesComboBox, "Arrancapenas_filhotesComboBox")
        Me.Arrancapenas_filhotesComboBox.Name = "Arrancapenas_filhotesComboBox"
        Me.ToolTip1.SetToolTip(Me.Arrancapenas_filhotesComboBox, resources.GetString("Arrancapenas_filhotesComboBox.ToolTip"))
        '
        'ObsTextBox
        '
        Me.ObsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "obs", True))
        resources.ApplyResources(Me.ObsTextBox, "ObsTextBox")
        Me.ObsTextBox.Name = "ObsTextBox"
        Me.ToolTip1.SetToolTip(Me.ObsTextBox, resources.GetString("ObsTextBox.ToolTip"))
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.Qtde_inferteisTextBox)
        Me.GroupBox2.Controls.Add(Me.Qtde_quebradosTextBox)
        Me.GroupBox2.Controls.Add(Me.Qtde_cascamoleTextBox)
        Me.GroupBox2.Controls.Add(Me.Qtde_totovosTextBox)
        Me.GroupBox2.Controls.Add(Qtde_totovosLabel)
        Me.GroupBox2.Controls.Add(Qtde_cascamoleLabel)
        Me.GroupBox2.Controls.Add(Qtde_quebradosLabel)
        Me.GroupBox2.Controls.Add(Qtde_inferteisLabel)
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Qtde_inferteisTextBox
        '
        Me.Qtde_inferteisTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "qtde_inferteis", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N0"))
        resources.ApplyResources(Me.Qtde_inferteisTextBox, "Qtde_inferteisTextBox")
        Me.Qtde_inferteisTextBox.Name = "Qtde_inferteisTextBox"
        Me.ToolTip1.SetToolTip(Me.Qtde_inferteisTextBox, resources.GetString("Qtde_inferteisTextBox.ToolTip"))
        '
        'Qtde_quebradosTextBox
        '
        Me.Qtde_quebradosTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "qtde_quebrados", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N0"))
        resources.ApplyResources(Me.Qtde_quebradosTextBox, "Qtde_quebradosTextBox")
        Me.Qtde_quebradosTextBox.Name = "Qtde_quebradosTextBox"
        Me.ToolTip1.SetToolTip(Me.Qtde_quebradosTextBox, resources.GetString("Qtde_quebradosTextBox.ToolTip"))
        '
        'Qtde_cascamoleTextBox
        '
        Me.Qtde_cascamoleTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "qtde_cascamole", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N0"))
        resources.ApplyResources(Me.Qtde_cascamoleTextBox, "Qtde_cascamoleTextBox")
        Me.Qtde_cascamoleTextBox.Name = "Qtde_cascamoleTextBox"
        Me.ToolTip1.SetToolTip(Me.Qtde_cascamoleTextBox, resources.GetString("Qtde_cascamoleTextBox.ToolTip"))
        '
        'Qtde_totovosTextBox
        '
        Me.Qtde_totovosTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "qtde_totovos", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N0"))
        resources.ApplyResources(Me.Qtde_totovosTextBox, "Qtde_totovosTextBox")
        Me.Qtde_totovosTextBox.Name = "Qtde_totovosTextBox"
        Me.ToolTip1.SetToolTip(Me.Qtde_totovosTextBox, resources.GetString("Qtde_totovosTextBox.ToolTip"))
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Data_sep_paisLabel)
        Me.GroupBox3.Controls.Add(Me.Data_sep_paisMaskedTextBox)
        Me.GroupBox3.Controls.Add(Data_saida_ninhoLabel)
        Me.GroupBox3.Controls.Add(Me.Data_saida_ninhoMaskedTextBox)
        Me.GroupBox3.Controls.Add(Data_nascimentoLabel)
        Me.GroupBox3.Controls.Add(Me.Data_nascimentoMaskedTextBox)
        Me.GroupBox3.Controls.Add(Data_pri_ovoLabel)
        Me.GroupBox3.Controls.Add(Me.Data_pri_ovoMaskedTextBox)
        Me.GroupBox3.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Data_sep_paisMaskedTextBox
        '
        Me.Data_sep_paisMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_sep_pais", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Data_sep_paisMaskedTextBox, "Data_sep_paisMaskedTextBox")
        Me.Data_sep_paisMaskedTextBox.Name = "Data_sep_paisMaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Data_sep_paisMaskedTextBox, resources.GetString("Data_sep_paisMaskedTextBox.ToolTip"))
        '
        'Data_saida_ninhoMaskedTextBox
        '
        Me.Data_saida_ninhoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_saida_ninho", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Data_saida_ninhoMaskedTextBox, "Data_saida_ninhoMaskedTextBox")
        Me.Data_saida_ninhoMaskedTextBox.Name = "Data_saida_ninhoMaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Data_saida_ninhoMaskedTextBox, resources.GetString("Data_saida_ninhoMaskedTextBox.ToolTip"))
        '
        'Data_nascimentoMaskedTextBox
        '
        Me.Data_nascimentoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_nascimento", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Data_nascimentoMaskedTextBox, "Data_nascimentoMaskedTextBox")
        Me.Data_nascimentoMaskedTextBox.Name = "Data_nascimentoMaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Data_nascimentoMaskedTextBox, resources.GetString("Data_nascimentoMaskedTextBox.ToolTip"))
        '
        'Data_pri_ovoMaskedTextBox
        '
        Me.Data_pri_ovoMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "data_pri_ovo", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Data_pri_ovoMaskedTextBox, "Data_pri_ovoMaskedTextBox")
        Me.Data_pri_ovoMaskedTextBox.Name = "Data_pri_ovoMaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Data_pri_ovoMaskedTextBox, resources.GetString("Data_pri_ovoMaskedTextBox.ToolTip"))
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.Filhote_anilha6TextBox)
        Me.GroupBox4.Controls.Add(Me.Filhote_anilha5TextBox)
        Me.GroupBox4.Controls.Add(Me.Filhote_anilha4TextBox)
        Me.GroupBox4.Controls.Add(Me.Filhote_anilha3TextBox)
        Me.GroupBox4.Controls.Add(Me.Filhote_anilha2TextBox)
        Me.GroupBox4.Controls.Add(Me.Filhote_anilha1TextBox)
        Me.GroupBox4.Controls.Add(Filhote_anilha6Label)
        Me.GroupBox4.Controls.Add(Filhote_anilha5Label)
        Me.GroupBox4.Controls.Add(Filhote_anilha4Label)
        Me.GroupBox4.Controls.Add(Filhote_anilha3Label)
        Me.GroupBox4.Controls.Add(Filhote_anilha2Label)
        Me.GroupBox4.Controls.Add(Filhote_anilha1Label)
        Me.GroupBox4.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Filhote_anilha6TextBox
        '
        Me.Filhote_anilha6TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "filhote_anilha6", True))
        resources.ApplyResources(Me.Filhote_anilha6TextBox, "Filhote_anilha6TextBox")
        Me.Filhote_anilha6TextBox.Name = "Filhote_anilha6TextBox"
        Me.ToolTip1.SetToolTip(Me.Filhote_anilha6TextBox, resources.GetString("Filhote_anilha6TextBox.ToolTip"))
        '
        'Filhote_anilha5TextBox
        '
        Me.Filhote_anilha5TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "filhote_anilha5", True))
        resources.ApplyResources(Me.Filhote_anilha5TextBox, "Filhote_anilha5TextBox")
        Me.Filhote_anilha5TextBox.Name = "Filhote_anilha5TextBox"
        Me.ToolTip1.SetToolTip(Me.Filhote_anilha5TextBox, resources.GetString("Filhote_anilha5TextBox.ToolTip"))
        '
        'Filhote_anilha4TextBox
        '
        Me.Filhote_anilha4TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "filhote_anilha4", True))
        resources.ApplyResources(Me.Filhote_anilha4TextBox, "Filhote_anilha4TextBox")
        Me.Filhote_anilha4TextBox.Name = "Filhote_anilha4TextBox"
        Me.ToolTip1.SetToolTip(Me.Filhote_anilha4TextBox, resources.GetString("Filhote_anilha4TextBox.ToolTip"))
        '
        'Filhote_anilha3TextBox
        '
        Me.Filhote_anilha3TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "filhote_anilha3", True))
        resources.ApplyResources(Me.Filhote_anilha3TextBox, "Filhote_anilha3TextBox")
        Me.Filhote_anilha3TextBox.Name = "Filhote_anilha3TextBox"
        Me.ToolTip1.SetToolTip(Me.Filhote_anilha3TextBox, resources.GetString("Filhote_anilha3TextBox.ToolTip"))
        '
        'Filhote_anilha2TextBox
        '
        Me.Filhote_anilha2TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "filhote_anilha2", True))
        resources.ApplyResources(Me.Filhote_anilha2TextBox, "Filhote_anilha2TextBox")
        Me.Filhote_anilha2TextBox.Name = "Filhote_anilha2TextBox"
        Me.ToolTip1.SetToolTip(Me.Filhote_anilha2TextBox, resources.GetString("Filhote_anilha2TextBox.ToolTip"))
        '
        'Filhote_anilha1TextBox
        '
        Me.Filhote_anilha1TextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "filhote_anilha1", True))
        resources.ApplyResources(Me.Filhote_anilha1TextBox, "Filhote_anilha1TextBox")
        Me.Filhote_anilha1TextBox.Name = "Filhote_anilha1TextBox"
        Me.ToolTip1.SetToolTip(Me.Filhote_anilha1TextBox, resources.GetString("Filhote_anilha1TextBox.ToolTip"))
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Agressiva_filhotesLabel)
        Me.GroupBox5.Controls.Add(Me.Agressiva_filhotesComboBox)
        Me.GroupBox5.Controls.Add(Trata_corretamenteLabel)
        Me.GroupBox5.Controls.Add(Me.Trata_corretamenteComboBox)
        Me.GroupBox5.Controls.Add(Choca_corretamenteLabel)
        Me.GroupBox5.Controls.Add(Me.Choca_corretamenteComboBox)
        Me.GroupBox5.Controls.Add(Bota_foraninhoLabel)
        Me.GroupBox5.Controls.Add(Me.Bota_foraninhoComboBox)
        Me.GroupBox5.Controls.Add(Arrancapenas_filhotesLabel)
        Me.GroupBox5.Controls.Add(Me.Arrancapenas_filhotesComboBox)
        Me.GroupBox5.Controls.Add(Me.Arrancapenas_ninhoComboBox)
        Me.GroupBox5.Controls.Add(Arrancapenas_ninhoLabel)
        Me.GroupBox5.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Agressiva_filhotesComboBox
        '
        Me.Agressiva_filhotesComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "agressiva_filhotes", True))
        Me.Agressiva_filhotesComboBox.FormattingEnabled = True
        Me.Agressiva_filhotesComboBox.Items.AddRange(New Object() {resources.GetString("Agressiva_filhotesComboBox.Items"), resources.GetString("Agressiva_filhotesComboBox.Items1")})
        resources.ApplyResources(Me.Agressiva_filhotesComboBox, "Agressiva_filhotesComboBox")
        Me.Agressiva_filhotesComboBox.Name = "Agressiva_filhotesComboBox"
        Me.ToolTip1.SetToolTip(Me.Agressiva_filhotesComboBox, resources.GetString("Agressiva_filhotesComboBox.ToolTip"))
        '
        'Trata_corretamenteComboBox
        '
        Me.Trata_corretamenteComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "trata_corretamente", True))
        Me.Trata_corretamenteComboBox.FormattingEnabled = True
        Me.Trata_corretamenteComboBox.Items.AddRange(New Object() {resources.GetString("Trata_corretamenteComboBox.Items"), resources.GetString("Trata_corretamenteComboBox.Items1")})
        resources.ApplyResources(Me.Trata_corretamenteComboBox, "Trata_corretamenteComboBox")
        Me.Trata_corretamenteComboBox.Name = "Trata_corretamenteComboBox"
        Me.ToolTip1.SetToolTip(Me.Trata_corretamenteComboBox, resources.GetString("Trata_corretamenteComboBox.ToolTip"))
        '
        'Choca_corretamenteComboBox
        '
        Me.Choca_corretamenteComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "choca_corretamente", True))
        Me.Choca_corretamenteComboBox.FormattingEnabled = True
        Me.Choca_corretamenteComboBox.Items.AddRange(New Object() {resources.GetString("Choca_corretamenteComboBox.Items"), resources.GetString("Choca_corretamenteComboBox.Items1")})
        resources.ApplyResources(Me.Choca_corretamenteComboBox, "Choca_corretamenteComboBox")
        Me.Choca_corretamenteComboBox.Name = "Choca_corretamenteComboBox"
        Me.ToolTip1.SetToolTip(Me.Choca_corretamenteComboBox, resources.GetString("Choca_corretamenteComboBox.ToolTip"))
        '
        'Bota_foraninhoComboBox
        '
        Me.Bota_foraninhoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "bota_foraninho", True))
        Me.Bota_foraninhoComboBox.FormattingEnabled = True
        Me.Bota_foraninhoComboBox.Items.AddRange(New Object() {resources.GetString("Bota_foraninhoComboBox.Items"), resources.GetString("Bota_foraninhoComboBox.Items1")})
        resources.ApplyResources(Me.Bota_foraninhoComboBox, "Bota_foraninhoComboBox")
        Me.Bota_foraninhoComboBox.Name = "Bota_foraninhoComboBox"
        Me.ToolTip1.SetToolTip(Me.Bota_foraninhoComboBox, resources.GetString("Bota_foraninhoComboBox.ToolTip"))
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.White
        Me.GroupBox6.Controls.Add(Me.N_registroTextBox)
        Me.GroupBox6.Controls.Add(Rep_anilha_paiLabel)
        Me.GroupBox6.Controls.Add(Me.Rep_anilha_paiComboBox)
        Me.GroupBox6.Controls.Add(Rep_anilha_maeLabel)
        Me.GroupBox6.Controls.Add(Me.Rep_anilha_maeComboBox)
        Me.GroupBox6.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'N_registroTextBox
        '
        Me.N_registroTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "n_registro", True))
        resources.ApplyResources(Me.N_registroTextBox, "N_registroTextBox")
        Me.N_registroTextBox.Name = "N_registroTextBox"
        Me.ToolTip1.SetToolTip(Me.N_registroTextBox, resources.GetString("N_registroTextBox.ToolTip"))
        '
        'Gala_data1MaskedTextBox
        '
        Me.Gala_data1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data1", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Gala_data1MaskedTextBox, "Gala_data1MaskedTextBox")
        Me.Gala_data1MaskedTextBox.Name = "Gala_data1MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_data1MaskedTextBox, resources.GetString("Gala_data1MaskedTextBox.ToolTip"))
        '
        'Gala_hora1MaskedTextBox
        '
        Me.Gala_hora1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora1", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "HH:mm"))
        resources.ApplyResources(Me.Gala_hora1MaskedTextBox, "Gala_hora1MaskedTextBox")
        Me.Gala_hora1MaskedTextBox.Name = "Gala_hora1MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_hora1MaskedTextBox, resources.GetString("Gala_hora1MaskedTextBox.ToolTip"))
        '
        'Gala_data2MaskedTextBox
        '
        Me.Gala_data2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data2", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Gala_data2MaskedTextBox, "Gala_data2MaskedTextBox")
        Me.Gala_data2MaskedTextBox.Name = "Gala_data2MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_data2MaskedTextBox, resources.GetString("Gala_data2MaskedTextBox.ToolTip"))
        '
        'Gala_hora2MaskedTextBox
        '
        Me.Gala_hora2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora2", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "HH:mm"))
        resources.ApplyResources(Me.Gala_hora2MaskedTextBox, "Gala_hora2MaskedTextBox")
        Me.Gala_hora2MaskedTextBox.Name = "Gala_hora2MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_hora2MaskedTextBox, resources.GetString("Gala_hora2MaskedTextBox.ToolTip"))
        '
        'Gala_data3MaskedTextBox
        '
        Me.Gala_data3MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data3", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Gala_data3MaskedTextBox, "Gala_data3MaskedTextBox")
        Me.Gala_data3MaskedTextBox.Name = "Gala_data3MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_data3MaskedTextBox, resources.GetString("Gala_data3MaskedTextBox.ToolTip"))
        '
        'Gala_hora3MaskedTextBox
        '
        Me.Gala_hora3MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora3", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "HH:mm"))
        resources.ApplyResources(Me.Gala_hora3MaskedTextBox, "Gala_hora3MaskedTextBox")
        Me.Gala_hora3MaskedTextBox.Name = "Gala_hora3MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_hora3MaskedTextBox, resources.GetString("Gala_hora3MaskedTextBox.ToolTip"))
        '
        'Gala_data4MaskedTextBox
        '
        Me.Gala_data4MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_data4", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "dd/MM/yyyy"))
        resources.ApplyResources(Me.Gala_data4MaskedTextBox, "Gala_data4MaskedTextBox")
        Me.Gala_data4MaskedTextBox.Name = "Gala_data4MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_data4MaskedTextBox, resources.GetString("Gala_data4MaskedTextBox.ToolTip"))
        '
        'Gala_hora4MaskedTextBox
        '
        Me.Gala_hora4MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ReproducaoBindingSource, "gala_hora4", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "HH:mm"))
        resources.ApplyResources(Me.Gala_hora4MaskedTextBox, "Gala_hora4MaskedTextBox")
        Me.Gala_hora4MaskedTextBox.Name = "Gala_hora4MaskedTextBox"
        Me.ToolTip1.SetToolTip(Me.Gala_hora4MaskedTextBox, resources.GetString("Gala_hora4MaskedTextBox.ToolTip"))
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.Gala_hora4MaskedTextBox)
        Me.GroupBox1.Controls.Add(Gala_data4Label)
        Me.GroupBox1.Controls.Add(Me.Gala_data4MaskedTextBox)
        Me.GroupBox1.Controls.Add(Me.Gala_hora3MaskedTextBox)
        Me.GroupBox1.Controls.Add(Gala_data3Label)
        Me.GroupBox1.Controls.Add(Me.Gala_data3MaskedTextBox)
        Me.GroupBox1.Controls.Add(Me.Gala_hora2MaskedTextBox)
        Me.GroupBox1.Controls.Add(Gala_data2Label)
        Me.GroupBox1.Controls.Add(Me.Gala_data2MaskedTextBox)
        Me.GroupBox1.Controls.Add(Me.Gala_hora1MaskedTextBox)
        Me.GroupBox1.Controls.Add(Gala_data1Label)
        Me.GroupBox1.Controls.Add(Me.Gala_data1MaskedTextBox)
        Me.GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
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
        'reproducao
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(ObsLabel)
        Me.Controls.Add(Me.ObsTextBox)
        Me.Controls.Add(Me.ReproducaoBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "reproducao"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReproducaoBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReproducaoBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ReproducaoBindingNavigator.ResumeLayout(False)
        Me.ReproducaoBindingNavigator.PerformLayout()
        CType(Me.PlantelBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantelBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents ReproducaoBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ReproducaoTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.reproducaoTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents ReproducaoBindingNavigator As System.Windows.Forms.BindingNavigator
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
    Friend WithEvents ReproducaoBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents Rep_anilha_paiComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Rep_anilha_maeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Arrancapenas_ninhoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Arrancapenas_filhotesComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ObsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PlantelTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.plantelTableAdapter
    Friend WithEvents PlantelBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents PlantelBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintForm As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents Choca_corretamenteComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Bota_foraninhoComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Agressiva_filhotesComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Trata_corretamenteComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Gala_hora4MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_data4MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_hora3MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_data3MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_hora2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_data2MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_hora1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Gala_data1MaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Data_sep_paisMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Data_saida_ninhoMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Data_nascimentoMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Data_pri_ovoMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents N_registroTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Filhote_anilha6TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Filhote_anilha5TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Filhote_anilha4TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Filhote_anilha3TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Filhote_anilha2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Filhote_anilha1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
    Friend WithEvents Qtde_totovosTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Qtde_inferteisTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Qtde_quebradosTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Qtde_cascamoleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bt_inclfilh As System.Windows.Forms.ToolStripButton
End Class
End Namespace
