Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pessoas
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Reg_ctfLabel As System.Windows.Forms.Label
        Dim NomeLabel As System.Windows.Forms.Label
        Dim CpfLabel As System.Windows.Forms.Label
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
        Dim ObsLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(pessoas))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PessoasBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorAddNewItem = New System.Windows.Forms.ToolStripButton()
        Me.PessoasBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.bdccpDataSet = New CYDEVEX.bdccpDataSet()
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
        Me.PessoasBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Print = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripBT_psqCTF = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripBT_psqNOME = New System.Windows.Forms.ToolStripButton()
        Me.Reg_ctfMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.NomeTextBox = New System.Windows.Forms.TextBox()
        Me.CpfMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.EnderecoTextBox = New System.Windows.Forms.TextBox()
        Me.BairroTextBox = New System.Windows.Forms.TextBox()
        Me.CidadeTextBox = New System.Windows.Forms.TextBox()
        Me.EstadoComboBox = New System.Windows.Forms.ComboBox()
        Me.CepMaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Ddd1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Fone1MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Ddd2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.Fone2MaskedTextBox = New System.Windows.Forms.MaskedTextBox()
        Me.EmailTextBox = New System.Windows.Forms.TextBox()
        Me.SiteTextBox = New System.Windows.Forms.TextBox()
        Me.ObsTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintForm = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.bt_sair = New System.Windows.Forms.Button()
        Me.bt_menu = New System.Windows.Forms.Button()
        Me.PessoasTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.pessoasTableAdapter()
        Me.TableAdapterManager = New CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager()
        Reg_ctfLabel = New System.Windows.Forms.Label()
        NomeLabel = New System.Windows.Forms.Label()
        CpfLabel = New System.Windows.Forms.Label()
        EnderecoLabel = New System.Windows.Forms.Label()
        BairroLabel = New System.Windows.Forms.Label()
        CidadeLabel = New System.Windows.Forms.Label()
        EstadoLabel = New System.Windows.Forms.Label()
        CepLabel = New System.Windows.Forms.Label()
        Ddd1Label = New System.Windows.Forms.Label()
        Fone1Label = New System.Windows.Forms.Label()
        Ddd2Label = New System.Windows.Forms.Label()
        Fone2Label = New System.Windows.Forms.Label()
        EmailLabel = New System.Windows.Forms.Label()
        SiteLabel = New System.Windows.Forms.Label()
        ObsLabel = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PessoasBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PessoasBindingNavigator.SuspendLayout()
        CType(Me.PessoasBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Reg_ctfLabel
        '
        resources.ApplyResources(Reg_ctfLabel, "Reg_ctfLabel")
        Reg_ctfLabel.BackColor = System.Drawing.Color.White
        Reg_ctfLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Reg_ctfLabel.Name = "Reg_ctfLabel"
        '
        'NomeLabel
        '
        resources.ApplyResources(NomeLabel, "NomeLabel")
        NomeLabel.BackColor = System.Drawing.Color.White
        NomeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        NomeLabel.Name = "NomeLabel"
        '
        'CpfLabel
        '
        resources.ApplyResources(CpfLabel, "CpfLabel")
        CpfLabel.BackColor = System.Drawing.Color.White
        CpfLabel.ForeColor = System.Drawing.SystemColors.ControlText
        CpfLabel.Name = "CpfLabel"
        '
        'EnderecoLabel
        '
        resources.ApplyResources(EnderecoLabel, "EnderecoLabel")
        EnderecoLabel.BackColor = System.Drawing.Color.White
        EnderecoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        EnderecoLabel.Name = "EnderecoLabel"
        '
        'BairroLabel
        '
        resources.ApplyResources(BairroLabel, "BairroLabel")
        BairroLabel.BackColor = System.Drawing.Color.White
        BairroLabel.ForeColor = System.Drawing.SystemColors.ControlText
        BairroLabel.Name = "BairroLabel"
        '
        'CidadeLabel
        '
        resources.ApplyResources(CidadeLabel, "CidadeLabel")
        CidadeLabel.BackColor = System.Drawing.Color.White
        CidadeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        CidadeLabel.Name = "CidadeLabel"
        '
        'EstadoLabel
        '
        resources.ApplyResources(EstadoLabel, "EstadoLabel")
        EstadoLabel.BackColor = System.Drawing.Color.White
        EstadoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        EstadoLabel.Name = "EstadoLabel"
        '
        'CepLabel
        '
        resources.ApplyResources(CepLabel, "CepLabel")
        CepLabel.BackColor = System.Drawing.Color.White
        CepLabel.ForeColor = System.Drawing.SystemColors.ControlText
        CepLabel.Name = "CepLabel"
        '
        'Ddd1Label
        '
        resources.ApplyResources(Ddd1Label, "Ddd1Label")
        Ddd1Label.BackColor = System.Drawing.Color.White
        Ddd1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Ddd1Label.Name = "Ddd1Label"
        '
        'Fone1Label
        '
        resources.ApplyResources(Fone1Label, "Fone1Label")
        Fone1Label.BackColor = System.Drawing.Color.White
        Fone1Label.ForeColor = System.Drawing.SystemColors.ControlText
        Fone1Label.Name = "Fone1Label"
        '
        'Ddd2Label
        '
        resources.ApplyResources(Ddd2Label, "Ddd2Label")
        Ddd2Label.BackColor = System.Drawing.Color.White
        Ddd2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Ddd2Label.Name = "Ddd2Label"
        '
        'Fone2Label
        '
        resources.ApplyResources(Fone2Label, "Fone2Label")
        Fone2Label.BackColor = System.Drawing.Color.White
        Fone2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Fone2Label.Name = "Fone2Label"
        '
        'EmailLabel
        '
        resources.ApplyResources(EmailLabel, "EmailLabel")
        EmailLabel.BackColor = System.Drawing.Color.White
        EmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        EmailLabel.Name = "EmailLabel"
        '
        'SiteLabel
        '
        resources.ApplyResources(SiteLabel, "SiteLabel")
        SiteLabel.BackColor = System.Drawing.Color.White
        SiteLabel.ForeColor = System.Drawing.SystemColors.ControlText
        SiteLabel.Name = "SiteLabel"
        '
        'ObsLabel
        '
        resources.ApplyResources(ObsLabel, "ObsLabel")
        ObsLabel.BackColor = System.Drawing.Color.White
        ObsLabel.ForeColor = System.Drawing.SystemColors.ControlText
        ObsLabel.Name = "ObsLabel"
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
        'PessoasBindingNavigator
        '
        Me.PessoasBindingNavigator.AddNewItem = Me.BindingNavigatorAddNewItem
        Me.PessoasBindingNavigator.BindingSource = Me.PessoasBindingSource
        Me.PessoasBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.PessoasBindingNavigator.CountItemFormat = "de {0}"
        Me.PessoasBindingNavigator.DeleteItem = Me.BindingNavigatorDeleteItem
        resources.ApplyResources(Me.PessoasBindingNavigator, "PessoasBindingNavigator")
        Me.PessoasBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem, Me.BindingNavigatorSeparator2, Me.BindingNavigatorAddNewItem, Me.BindingNavigatorDeleteItem, Me.PessoasBindingNavigatorSaveItem, Me.ToolStripButton_Print, Me.ToolStripSeparator1, Me.ToolStripBT_psqCTF, Me.ToolStripBT_psqNOME})
        Me.PessoasBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.PessoasBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem
        Me.PessoasBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem
        Me.PessoasBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.PessoasBindingNavigator.Name = "PessoasBindingNavigator"
        Me.PessoasBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem
        '
        'BindingNavigatorAddNewItem
        '
        Me.BindingNavigatorAddNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorAddNewItem, "BindingNavigatorAddNewItem")
        Me.BindingNavigatorAddNewItem.Name = "BindingNavigatorAddNewItem"
        '
        'PessoasBindingSource
        '
        Me.PessoasBindingSource.DataMember = "pessoas"
        Me.PessoasBindingSource.DataSource = Me.bdccpDataSet
        '
        'bdccpDataSet
        '
        Me.bdccpDataSet.DataSetName = "bdccpDataSet"
        Me.bdccpDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        'PessoasBindingNavigatorSaveItem
        '
        Me.PessoasBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PessoasBindingNavigatorSaveItem, "PessoasBindingNavigatorSaveItem")
        Me.PessoasBindingNavigatorSaveItem.Name = "PessoasBindingNavigatorSaveItem"
        '
        'ToolStripButton_Print
        '
        Me.ToolStripButton_Print.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton_Print, "ToolStripButton_Print")
        Me.ToolStripButton_Print.Name = "ToolStripButton_Print"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripBT_psqCTF
        '
        resources.ApplyResources(Me.ToolStripBT_psqCTF, "ToolStripBT_psqCTF")
        Me.ToolStripBT_psqCTF.Name = "ToolStripBT_psqCTF"
        '
        'ToolStripBT_psqNOME
        '
        resources.ApplyResources(Me.ToolStripBT_psqNOME, "ToolStripBT_psqNOME")
        Me.ToolStripBT_psqNOME.Name = "ToolStripBT_psqNOME"
        '
        'Reg_ctfMaskedTextBox
        '
        Me.Reg_ctfMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "reg_ctf", True))
        resources.ApplyResources(Me.Reg_ctfMaskedTextBox, "Reg_ctfMaskedTextBox")
        Me.Reg_ctfMaskedTextBox.Name = "Reg_ctfMaskedTextBox"
        Me.Reg_ctfMaskedTextBox.Tag = ""
        '
        'NomeTextBox
        '
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "nome", True))
        resources.ApplyResources(Me.NomeTextBox, "NomeTextBox")
        Me.NomeTextBox.Name = "NomeTextBox"
        '
        'CpfMaskedTextBox
        '
        Me.CpfMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "cpf", True))
        resources.ApplyResources(Me.CpfMaskedTextBox, "CpfMaskedTextBox")
        Me.CpfMaskedTextBox.Name = "CpfMaskedTextBox"
        '
        'EnderecoTextBox
        '
        Me.EnderecoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "endereco", True))
        resources.ApplyResources(Me.EnderecoTextBox, "EnderecoTextBox")
        Me.EnderecoTextBox.Name = "EnderecoTextBox"
        '
        'BairroTextBox
        '
        Me.BairroTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "bairro", True))
        resources.ApplyResources(Me.BairroTextBox, "BairroTextBox")
        Me.BairroTextBox.Name = "BairroTextBox"
        '
        'CidadeTextBox
        '
        Me.CidadeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "cidade", True))
        resources.ApplyResources(Me.CidadeTextBox, "CidadeTextBox")
        Me.CidadeTextBox.Name = "CidadeTextBox"
        '
        'EstadoComboBox
        '
        Me.EstadoComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "estado", True))
        Me.EstadoComboBox.FormattingEnabled = True
        Me.EstadoComboBox.Items.AddRange(New Object() {resources.GetString("EstadoComboBox.Items"), resources.GetString("EstadoComboBox.Items1"), resources.GetString("EstadoComboBox.Items2"), resources.GetString("EstadoComboBox.Items3"), resources.GetString("EstadoComboBox.Items4"), resources.GetString("EstadoComboBox.Items5"), resources.GetString("EstadoComboBox.Items6"), resources.GetString("EstadoComboBox.Items7"), resources.GetString("EstadoComboBox.Items8"), resources.GetString("EstadoComboBox.Items9"), resources.GetString("EstadoComboBox.Items10"), resources.GetString("EstadoComboBox.Items11"), resources.GetString("EstadoComboBox.Items12"), resources.GetString("EstadoComboBox.Items13"), resources.GetString("EstadoComboBox.Items14"), resources.GetString("EstadoComboBox.Items15"), resources.GetString("EstadoComboBox.Items16"), resources.GetString("EstadoComboBox.Items17"), resources.GetString("EstadoComboBox.Items18"), resources.GetString("EstadoComboBox.Items19"), resources.GetString("EstadoComboBox.Items20"), resources.GetString("EstadoComboBox.Items21"), resources.GetString("EstadoComboBox.Items22"), resources.GetString("EstadoComboBox.Items23"), resources.GetString("EstadoComboBox.Items24"), resources.GetString("EstadoComboBox.Items25"), resources.GetString("EstadoComboBox.Items26")})
        resources.ApplyResources(Me.EstadoComboBox, "EstadoComboBox")
        Me.EstadoComboBox.Name = "EstadoComboBox"
        '
        'CepMaskedTextBox
        '
        Me.CepMaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "cep", True))
        resources.ApplyResources(Me.CepMaskedTextBox, "CepMaskedTextBox")
        Me.CepMaskedTextBox.Name = "CepMaskedTextBox"
        '
        'Ddd1MaskedTextBox
        '
        Me.Ddd1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "ddd1", True))
        resources.ApplyResources(Me.Ddd1MaskedTextBox, "Ddd1MaskedTextBox")
        Me.Ddd1MaskedTextBox.Name = "Ddd1MaskedTextBox"
        '
        'Fone1MaskedTextBox
        '
        Me.Fone1MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "fone1", True))
        resources.ApplyResources(Me.Fone1MaskedTextBox, "Fone1MaskedTextBox")
        Me.Fone1MaskedTextBox.Name = "Fone1MaskedTextBox"
        '
        'Ddd2MaskedTextBox
        '
        Me.Ddd2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "ddd2", True))
        resources.ApplyResources(Me.Ddd2MaskedTextBox, "Ddd2MaskedTextBox")
        Me.Ddd2MaskedTextBox.Name = "Ddd2MaskedTextBox"
        '
        'Fone2MaskedTextBox
        '
        Me.Fone2MaskedTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "fone2", True))
        resources.ApplyResources(Me.Fone2MaskedTextBox, "Fone2MaskedTextBox")
        Me.Fone2MaskedTextBox.Name = "Fone2MaskedTextBox"
        '
        'EmailTextBox
        '
        Me.EmailTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "email", True))
        resources.ApplyResources(Me.EmailTextBox, "EmailTextBox")
        Me.EmailTextBox.Name = "EmailTextBox"
        '
        'SiteTextBox
        '
        Me.SiteTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "site", True))
        resources.ApplyResources(Me.SiteTextBox, "SiteTextBox")
        Me.SiteTextBox.Name = "SiteTextBox"
        '
        'ObsTextBox
        '
        Me.ObsTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PessoasBindingSource, "obs", True))
        resources.ApplyResources(Me.ObsTextBox, "ObsTextBox")
        Me.ObsTextBox.Name = "ObsTextBox"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.EnderecoTextBox)
        Me.GroupBox1.Controls.Add(EnderecoLabel)
        Me.GroupBox1.Controls.Add(Me.BairroTextBox)
        Me.GroupBox1.Controls.Add(BairroLabel)
        Me.GroupBox1.Controls.Add(Me.CidadeTextBox)
        Me.GroupBox1.Controls.Add(Me.CepMaskedTextBox)
        Me.GroupBox1.Controls.Add(CepLabel)
        Me.GroupBox1.Controls.Add(CidadeLabel)
        Me.GroupBox1.Controls.Add(Me.EstadoComboBox)
        Me.GroupBox1.Controls.Add(EstadoLabel)
        Me.GroupBox1.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.Ddd1MaskedTextBox)
        Me.GroupBox2.Controls.Add(Me.Fone1MaskedTextBox)
        Me.GroupBox2.Controls.Add(Fone1Label)
        Me.GroupBox2.Controls.Add(Ddd1Label)
        Me.GroupBox2.Controls.Add(Me.Fone2MaskedTextBox)
        Me.GroupBox2.Controls.Add(Fone2Label)
        Me.GroupBox2.Controls.Add(Me.Ddd2MaskedTextBox)
        Me.GroupBox2.Controls.Add(Ddd2Label)
        Me.GroupBox2.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.NomeTextBox)
        Me.GroupBox3.Controls.Add(Me.CpfMaskedTextBox)
        Me.GroupBox3.Controls.Add(CpfLabel)
        Me.GroupBox3.Controls.Add(Reg_ctfLabel)
        Me.GroupBox3.Controls.Add(NomeLabel)
        Me.GroupBox3.Controls.Add(Me.Reg_ctfMaskedTextBox)
        Me.GroupBox3.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.EmailTextBox)
        Me.GroupBox4.Controls.Add(Me.ObsTextBox)
        Me.GroupBox4.Controls.Add(ObsLabel)
        Me.GroupBox4.Controls.Add(Me.SiteTextBox)
        Me.GroupBox4.Controls.Add(EmailLabel)
        Me.GroupBox4.Controls.Add(SiteLabel)
        Me.GroupBox4.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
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
        'PessoasTableAdapter
        '
        Me.PessoasTableAdapter.ClearBeforeFill = True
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
        Me.TableAdapterManager.pessoasTableAdapter = Me.PessoasTableAdapter
        Me.TableAdapterManager.plantelTableAdapter = Nothing
        Me.TableAdapterManager.reproducaoTableAdapter = Nothing
        Me.TableAdapterManager.subespeciesTableAdapter = Nothing
        Me.TableAdapterManager.UpdateOrder = CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'pessoas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.bt_menu)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PessoasBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "pessoas"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PessoasBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PessoasBindingNavigator.ResumeLayout(False)
        Me.PessoasBindingNavigator.PerformLayout()
        CType(Me.PessoasBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents PessoasBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PessoasTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.pessoasTableAdapter
    Friend WithEvents TableAdapterManager As CYDEVEX.bdccpDataSetTableAdapters.TableAdapterManager
    Friend WithEvents PessoasBindingNavigator As System.Windows.Forms.BindingNavigator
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
    Friend WithEvents PessoasBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents Reg_ctfMaskedTextBox As System.Windows.Forms.MaskedTextBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CpfMaskedTextBox As System.Windows.Forms.MaskedTextBox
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
    Friend WithEvents ObsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripBT_psqCTF As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripBT_psqNOME As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_Print As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintForm As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
End Class
End Namespace
