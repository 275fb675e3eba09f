Namespace CYDEVEX
Partial Class Menu
    Inherits System.Windows.Forms.Form

    'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Menu))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.CadastroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PássarosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PessoasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DoençasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CantosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SubEspéciesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CaracterísticasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DespesasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CadastroDeVendasnfsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PássarosPaisDeoutroCriatórioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RelatóriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PlantelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ArvoreGenealogicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PorNomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PesquisaPorAnilhaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NascidosPorPeriodoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilhosdePássaroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FilhosdeCasalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PássarosAdquiridosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PássarosCedidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ÓbitoFugaERouboToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RelatórioDeVendasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RelatórioPorSegmentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImpressosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ControleDeReproduçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FichaDeMarcaçãoDeCantoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EtiquetaParaGaiolaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UtilitáriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopiarBancoDeDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestaurarBancoDeDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalvarCopiadoBancoDeDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RestaurarBancodeDadosdeOutroLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GeraPdfÁrvoreGenealóficaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InserirLogomarcaDoCriatórioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog = New System.Windows.Forms.PrintPreviewDialog
        Me.Alerta_View = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Alerta_ComboBox = New System.Windows.Forms.ComboBox
        Me.Alerta_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.bt_totaldoplantel = New System.Windows.Forms.Button
        Me.bt_totaladquirido = New System.Windows.Forms.Button
        Me.bt_totalcedidos = New System.Windows.Forms.Button
        Me.bt_totalObitos = New System.Windows.Forms.Button
        Me.lb_REG = New System.Windows.Forms.Label
        Me.bt_sair = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastroToolStripMenuItem, Me.RelatóriosToolStripMenuItem, Me.ImpressosToolStripMenuItem, Me.UtilitáriosToolStripMenuItem, Me.SobreToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'CadastroToolStripMenuItem
        '
        Me.CadastroToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PássarosToolStripMenuItem, Me.PessoasToolStripMenuItem, Me.ReToolStripMenuItem, Me.DoençasToolStripMenuItem, Me.CantosToolStripMenuItem, Me.SubEspéciesToolStripMenuItem, Me.CaracterísticasToolStripMenuItem, Me.DespesasToolStripMenuItem, Me.CadastroDeVendasnfsToolStripMenuItem, Me.PássarosPaisDeoutroCriatórioToolStripMenuItem})
        Me.CadastroToolStripMenuItem.Name = "CadastroToolStripMenuItem"
        resources.ApplyResources(Me.CadastroToolStripMenuItem, "CadastroToolStripMenuItem")
        '
        'PássarosToolStripMenuItem
        '
        Me.PássarosToolStripMenuItem.Name = "PássarosToolStripMenuItem"
        resources.ApplyResources(Me.PássarosToolStripMenuItem, "PássarosToolStripMenuItem")
        '
        'PessoasToolStripMenuItem
        '
        Me.PessoasToolStripMenuItem.Name = "PessoasToolStripMenuItem"
        resources.ApplyResources(Me.PessoasToolStripMenuItem, "PessoasToolStripMenuItem")
        '
        'ReToolStripMenuItem
        '
        Me.ReToolStripMenuItem.Name = "ReToolStripMenuItem"
        resources.ApplyResources(Me.ReToolStripMenuItem, "ReToolStripMenuItem")
        '
        'DoençasToolStripMenuItem
        '
        Me.DoençasToolStripMenuItem.Name = "DoençasToolStripMenuItem"
        resources.ApplyResources(Me.DoençasToolStripMenuItem, "DoençasToolStripMenuItem")
        '
        'CantosToolStripMenuItem
        '
        Me.CantosToolStripMenuItem.Name = "CantosToolStripMenuItem"
        resources.ApplyResources(Me.CantosToolStripMenuItem, "CantosToolStripMenuItem")
        '
        'SubEspéciesToolStripMenuItem
        '
        Me.SubEspéciesToolStripMenuItem.Name = "SubEspéciesToolStripMenuItem"
        resources.ApplyResources(Me.SubEspéciesToolStripMenuItem, "SubEspéciesToolStripMenuItem")
        '
        'CaracterísticasToolStripMenuItem
        '
        Me.CaracterísticasToolStripMenuItem.Name = "CaracterísticasToolStripMenuItem"
        resources.ApplyResources(Me.CaracterísticasToolStripMenuItem, "CaracterísticasToolStripMenuItem")
        '
        'DespesasToolStripMenuItem
        '
        Me.DespesasToolStripMenuItem.Name = "DespesasToolStripMenuItem"
        resources.ApplyResources(Me.DespesasToolStripMenuItem, "DespesasToolStripMenuItem")
        '
        'CadastroDeVendasnfsToolStripMenuItem
        '
        Me.CadastroDeVendasnfsToolStripMenuItem.Name = "CadastroDeVendasnfsToolStripMenuItem"
        resources.ApplyResources(Me.CadastroDeVendasnfsToolStripMenuItem, "CadastroDeVendasnfsToolStripMenuItem")
        '
        'PássarosPaisDeoutroCriatórioToolStripMenuItem
        '
        Me.PássarosPaisDeoutroCriatórioToolStripMenuItem.Name = "PássarosPaisDeoutroCriatórioToolStripMenuItem"
        resources.ApplyResources(Me.PássarosPaisDeoutroCriatórioToolStripMenuItem, "PássarosPaisDeoutroCriatórioToolStripMenuItem")
        '
        'RelatóriosToolStripMenuItem
        '
        Me.RelatóriosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlantelToolStripMenuItem, Me.ArvoreGenealogicaToolStripMenuItem, Me.NascidosPorPeriodoToolStripMenuItem, Me.FilhosdePássaroToolStripMenuItem, Me.FilhosdeCasalToolStripMenuItem, Me.PássarosAdquiridosToolStripMenuItem, Me.PássarosCedidosToolStripMenuItem, Me.ÓbitoFugaERouboToolStripMenuItem, Me.EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem, Me.RelatórioDeVendasToolStripMenuItem, Me.RelatórioPorSegmentoToolStripMenuItem})
        Me.RelatóriosToolStripMenuItem.Name = "RelatóriosToolStripMenuItem"
        resources.ApplyResources(Me.RelatóriosToolStripMenuItem, "RelatóriosToolStripMenuItem")
        '
        'PlantelToolStripMenuItem
        '
        Me.PlantelToolStripMenuItem.Name = "PlantelToolStripMenuItem"
        resources.ApplyResources(Me.PlantelToolStripMenuItem, "PlantelToolStripMenuItem")
        '
        'ArvoreGenealogicaToolStripMenuItem
        '
        Me.ArvoreGenealogicaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorNomeToolStripMenuItem, Me.PesquisaPorAnilhaToolStripMenuItem})
        Me.ArvoreGenealogicaToolStripMenuItem.Name = "ArvoreGenealogicaToolStripMenuItem"
        resources.ApplyResources(Me.ArvoreGenealogicaToolStripMenuItem, "ArvoreGenealogicaToolStripMenuItem")
        '
        'PorNomeToolStripMenuItem
        '
        Me.PorNomeToolStripMenuItem.Name = "PorNomeToolStripMenuItem"
        resources.ApplyResources(Me.PorNomeToolStripMenuItem, "PorNomeToolStripMenuItem")
        '
        'PesquisaPorAnilhaToolStripMenuItem
        '
        Me.PesquisaPorAnilhaToolStripMenuItem.Name = "PesquisaPorAnilhaToolStripMenuItem"
        resources.ApplyResources(Me.PesquisaPorAnilhaToolStripMenuItem, "PesquisaPorAnilhaToolStripMenuItem")
        '
        'NascidosPorPeriodoToolStripMenuItem
        '
        Me.NascidosPorPeriodoToolStripMenuItem.Name = "NascidosPorPeriodoToolStripMenuItem"
        resources.ApplyResources(Me.NascidosPorPeriodoToolStripMenuItem, "NascidosPorPeriodoToolStripMenuItem")
        '
        'FilhosdePássaroToolStripMenuItem
        '
        Me.FilhosdePássaroToolStripMenuItem.Name = "FilhosdePássaroToolStripMenuItem"
        resources.ApplyResources(Me.FilhosdePássaroToolStripMenuItem, "FilhosdePássaroToolStripMenuItem")
        '
        'FilhosdeCasalToolStripMenuItem
        '
        Me.FilhosdeCasalToolStripMenuItem.Name = "FilhosdeCasalToolStripMenuItem"
        resources.ApplyResources(Me.FilhosdeCasalToolStripMenuItem, "FilhosdeCasalToolStripMenuItem")
        '
        'PássarosAdquiridosToolStripMenuItem
        '
        Me.PássarosAdquiridosToolStripMenuItem.Name = "PássarosAdquiridosToolStripMenuItem"
        resources.ApplyResources(Me.PássarosAdquiridosToolStripMenuItem, "PássarosAdquiridosToolStripMenuItem")
        '
        'PássarosCedidosToolStripMenuItem
        '
        Me.PássarosCedidosToolStripMenuItem.Name = "PássarosCedidosToolStripMenuItem"
        resources.ApplyResources(Me.PássarosCedidosToolStripMenuItem, "PássarosCedidosToolStripMenuItem")
        '
        'ÓbitoFugaERouboToolStripMenuItem
        '
        Me.ÓbitoFugaERouboToolStripMenuItem.Name = "ÓbitoFugaERouboToolStripMenuItem"
        resources.ApplyResources(Me.ÓbitoFugaERouboToolStripMenuItem, "ÓbitoFugaERouboToolStripMenuItem")
        '
        'EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem
        '
        Me.EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem.Name = "EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem"
        resources.ApplyResources(Me.EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem, "EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem")
        '
        'RelatórioDeVendasToolStripMenuItem
        '
        Me.RelatórioDeVendasToolStripMenuItem.Name = "RelatórioDeVendasToolStripMenuItem"
        resources.ApplyResources(Me.RelatórioDeVendasToolStripMenuItem, "RelatórioDeVendasToolStripMenuItem")
        '
        'RelatórioPorSegmentoToolStripMenuItem
        '
        Me.RelatórioPorSegmentoToolStripMenuItem.Name = "RelatórioPorSegmentoToolStripMenuItem"
        resources.ApplyResources(Me.RelatórioPorSegmentoToolStripMenuItem, "RelatórioPorSegmentoToolStripMenuItem")
        '
        'ImpressosToolStripMenuItem
        '
        Me.ImpressosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ControleDeReproduçãoToolStripMenuItem, Me.FichaDeMarcaçãoDeCantoToolStripMenuItem, Me.EtiquetaParaGaiolaToolStripMenuItem})
        Me.ImpressosToolStripMenuItem.Name = "ImpressosToolStripMenuItem"
        resources.ApplyResources(Me.ImpressosToolStripMenuItem, "ImpressosToolStripMenuItem")
        '
        'ControleDeReproduçãoToolStripMenuItem
        '
        Me.ControleDeReproduçãoToolStripMenuItem.Name = "ControleDeReproduçãoToolStripMenuItem"
        resources.ApplyResources(Me.ControleDeReproduçãoToolStripMenuItem, "ControleDeReproduçãoToolStripMenuItem")
        '
        'FichaDeMarcaçãoDeCantoToolStripMenuItem
        '
        Me.FichaDeMarcaçãoDeCantoToolStripMenuItem.Name = "FichaDeMarcaçãoDeCantoToolStripMenuItem"
        resources.ApplyResources(Me.FichaDeMarcaçãoDeCantoToolStripMenuItem, "FichaDeMarcaçãoDeCantoToolStripMenuItem")
        '
        'EtiquetaParaGaiolaToolStripMenuItem
        '
        Me.EtiquetaParaGaiolaToolStripMenuItem.Name = "EtiquetaParaGaiolaToolStripMenuItem"
        resources.ApplyResources(Me.EtiquetaParaGaiolaToolStripMenuItem, "EtiquetaParaGaiolaToolStripMenuItem")
        '
        'UtilitáriosToolStripMenuItem
        '
        Me.UtilitáriosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopiarBancoDeDadosToolStripMenuItem, Me.RestaurarBancoDeDadosToolStripMenuItem, Me.SalvarCopiadoBancoDeDadosToolStripMenuItem, Me.RestaurarBancodeDadosdeOutroLocalToolStripMenuItem, Me.GeraPdfÁrvoreGenealóficaToolStripMenuItem, Me.InserirLogomarcaDoCriatórioToolStripMenuItem})
        Me.UtilitáriosToolStripMenuItem.Name = "UtilitáriosToolStripMenuItem"
        resources.ApplyResources(Me.UtilitáriosToolStripMenuItem, "UtilitáriosToolStripMenuItem")
        '
        'CopiarBancoDeDadosToolStripMenuItem
        '
        Me.CopiarBancoDeDadosToolStripMenuItem.Name = "CopiarBancoDeDadosToolStripMenuItem"
        resources.ApplyResources(Me.CopiarBancoDeDadosToolStripMenuItem, "CopiarBancoDeDadosToolStripMenuItem")
        '
        'RestaurarBancoDeDadosToolStripMenuItem
        '
        Me.RestaurarBancoDeDadosToolStripMenuItem.Name = "RestaurarBancoDeDadosToolStripMenuItem"
        resources.ApplyResources(Me.RestaurarBancoDeDadosToolStripMenuItem, "RestaurarBancoDeDadosToolStripMenuItem")
        '
        'SalvarCopiadoBancoDeDadosToolStripMenuItem
        '
        Me.SalvarCopiadoBancoDeDadosToolStripMenuItem.Name = "SalvarCopiadoBancoDeDadosToolStripMenuItem"
        resources.ApplyResources(Me.SalvarCopiadoBancoDeDadosToolStripMenuItem, "SalvarCopiadoBancoDeDadosToolStripMenuItem")
        '
        'RestaurarBancodeDadosdeOutroLocalToolStripMenuItem
        '
        Me.RestaurarBancodeDadosdeOutroLocalToolStripMenuItem.Name = "RestaurarBancodeDadosdeOutroLocalToolStripMenuItem"
        resources.ApplyResources(Me.RestaurarBancodeDadosdeOutroLocalToolStripMenuItem, "RestaurarBancodeDadosdeOutroLocalToolStripMenuItem")
        '
        'GeraPdfÁrvoreGenealóficaToolStripMenuItem
        '
        Me.GeraPdfÁrvoreGenealóficaToolStripMenuItem.Name = "GeraPdfÁrvoreGenealóficaToolStripMenuItem"
        resources.ApplyResources(Me.GeraPdfÁrvoreGenealóficaToolStripMenuItem, "GeraPdfÁrvoreGenealóficaToolStripMenuItem")
        '
        'InserirLogomarcaDoCriatórioToolStripMenuItem
        '
        Me.InserirLogomarcaDoCriatórioToolStripMenuItem.Name = "InserirLogomarcaDoCriatórioToolStripMenuItem"
        resources.ApplyResources(Me.InserirLogomarcaDoCriatórioToolStripMenuItem, "InserirLogomarcaDoCriatórioToolStripMenuItem")
        '
        'SobreToolStripMenuItem
        '
        Me.SobreToolStripMenuItem.Name = "SobreToolStripMenuItem"
        resources.ApplyResources(Me.SobreToolStripMenuItem, "SobreToolStripMenuItem")
        '
        'PrintPreviewDialog
        '
        resources.ApplyResources(Me.PrintPreviewDialog, "PrintPreviewDialog")
        Me.PrintPreviewDialog.Document = Me.PrintDocument1
        Me.PrintPreviewDialog.Name = "PrintPreviewDialog1"
        '
        'Alerta_View
        '
        Me.Alerta_View.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.Alerta_View.FullRowSelect = True
        Me.Alerta_View.GridLines = True
        resources.ApplyResources(Me.Alerta_View, "Alerta_View")
        Me.Alerta_View.MultiSelect = False
        Me.Alerta_View.Name = "Alerta_View"
        Me.Alerta_View.UseCompatibleStateImageBehavior = False
        Me.Alerta_View.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        resources.ApplyResources(Me.ColumnHeader1, "ColumnHeader1")
        '
        'ColumnHeader2
        '
        resources.ApplyResources(Me.ColumnHeader2, "ColumnHeader2")
        '
        'ColumnHeader3
        '
        resources.ApplyResources(Me.ColumnHeader3, "ColumnHeader3")
        '
        'ColumnHeader4
        '
        resources.ApplyResources(Me.ColumnHeader4, "ColumnHeader4")
        '
        'Alerta_ComboBox
        '
        Me.Alerta_ComboBox.FormattingEnabled = True
        Me.Alerta_ComboBox.Items.AddRange(New Object() {resources.GetString("Alerta_ComboBox.Items"), resources.GetString("Alerta_ComboBox.Items1")})
        resources.ApplyResources(Me.Alerta_ComboBox, "Alerta_ComboBox")
        Me.Alerta_ComboBox.Name = "Alerta_ComboBox"
        '
        'Alerta_Button
        '
        resources.ApplyResources(Me.Alerta_Button, "Alerta_Button")
        Me.Alerta_Button.Name = "Alerta_Button"
        Me.Alerta_Button.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label1.Name = "Label1"
        '
        'bt_totaldoplantel
        '
        Me.bt_totaldoplantel.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.bt_totaldoplantel, "bt_totaldoplantel")
        Me.bt_totaldoplantel.Name = "bt_totaldoplantel"
        Me.bt_totaldoplantel.UseVisualStyleBackColor = True
        '
        'bt_totaladquirido
        '
        Me.bt_totaladquirido.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.bt_totaladquirido, "bt_totaladquirido")
        Me.bt_totaladquirido.Name = "bt_totaladquirido"
        Me.bt_totaladquirido.UseVisualStyleBackColor = True
        '
        'bt_totalcedidos
        '
        Me.bt_totalcedidos.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.bt_totalcedidos, "bt_totalcedidos")
        Me.bt_totalcedidos.Name = "bt_totalcedidos"
        Me.bt_totalcedidos.UseVisualStyleBackColor = True
        '
        'bt_totalObitos
        '
        Me.bt_totalObitos.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.bt_totalObitos, "bt_totalObitos")
        Me.bt_totalObitos.Name = "bt_totalObitos"
        Me.bt_totalObitos.UseVisualStyleBackColor = True
        '
        'lb_REG
        '
        resources.ApplyResources(Me.lb_REG, "lb_REG")
        Me.lb_REG.BackColor = System.Drawing.Color.Transparent
        Me.lb_REG.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lb_REG.Name = "lb_REG"
        '
        'bt_sair
        '
        resources.ApplyResources(Me.bt_sair, "bt_sair")
        Me.bt_sair.Name = "bt_sair"
        Me.bt_sair.UseVisualStyleBackColor = True
        '
        'Menu
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.lb_REG)
        Me.Controls.Add(Me.bt_totalObitos)
        Me.Controls.Add(Me.bt_totalcedidos)
        Me.Controls.Add(Me.bt_totaladquirido)
        Me.Controls.Add(Me.bt_totaldoplantel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Alerta_Button)
        Me.Controls.Add(Me.Alerta_ComboBox)
        Me.Controls.Add(Me.Alerta_View)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Menu"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CadastroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PássarosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PessoasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoençasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatóriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlantelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NascidosPorPeriodoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpressosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControleDeReproduçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
