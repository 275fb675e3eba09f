Namespace CYDEVEX
Partial Class Menu
    Inherits System.Windows.Forms.Form

    Friend WithEvents CantosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubEspéciesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ArvoreGenealogicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UtilitáriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopiarBancoDeDadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestaurarBancoDeDadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilhosdePássaroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilhosdeCasalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalvarCopiadoBancoDeDadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestaurarBancodeDadosdeOutroLocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PássarosAdquiridosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PássarosCedidosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÓbitoFugaERouboToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Alerta_View As System.Windows.Forms.ListView
    Friend WithEvents Alerta_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Alerta_Button As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_totaldoplantel As System.Windows.Forms.Button
    Friend WithEvents bt_totaladquirido As System.Windows.Forms.Button
    Friend WithEvents bt_totalcedidos As System.Windows.Forms.Button
    Friend WithEvents bt_totalObitos As System.Windows.Forms.Button
    Friend WithEvents lb_REG As System.Windows.Forms.Label
    Friend WithEvents FichaDeMarcaçãoDeCantoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CaracterísticasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeraPdfÁrvoreGenealóficaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DespesasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserirLogomarcaDoCriatórioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PássarosPaisDeoutroCriatórioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorNomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PesquisaPorAnilhaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EtiquetaParaGaiolaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastroDeVendasnfsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatórioDeVendasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatórioPorSegmentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
