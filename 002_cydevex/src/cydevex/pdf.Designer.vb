Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class pdf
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.SobreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.bdccpDataSet = New CYDEVEX.bdccpDataSet
        Me.PlantelBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PlantelTableAdapter = New CYDEVEX.bdccpDataSetTableAdapters.plantelTableAdapter
        Me.PlantelBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton
        AnilhaLabel = New System.Windows.Forms.Label
        NomeLabel = New System.Windows.Forms.Label
        SexoLabel = New System.Windows.Forms.Label
        Me.AnilhaComboBox = New System.Windows.Forms.ComboBox
        Me.NomeTextBox = New System.Windows.Forms.TextBox
        Me.SexoTextBox = New System.Windows.Forms.TextBox
        Me.bt_gerapdf = New System.Windows.Forms.Button
        Me.bt_sair = New System.Windows.Forms.Button
        Me.bt_menu = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantelBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantelBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlantelBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SobreToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(560, 24)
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
        'PlantelBindingNavigator
        '
        Me.PlantelBindingNavigator.AddNewItem = Nothing
        Me.PlantelBindingNavigator.BindingSource = Me.PlantelBindingSource
        Me.PlantelBindingNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.PlantelBindingNavigator.CountItemFormat = "de {0}"
        Me.PlantelBindingNavigator.DeleteItem = Nothing
        Me.PlantelBindingNavigator.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PlantelBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.BindingNavigatorMoveNextItem, Me.BindingNavigatorMoveLastItem})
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
        'AnilhaLabel
        '
        AnilhaLabel.AutoSize = True
        AnilhaLabel.BackColor = System.Drawing.Color.White
        AnilhaLabel.ForeColor = System.Drawing.Color.RoyalBlue
        AnilhaLabel.Location = New System.Drawing.Point(24, 60)
        AnilhaLabel.Name = "AnilhaLabel"
        AnilhaLabel.Text = "Anilha"
        '
        'AnilhaComboBox
        '
        Me.AnilhaComboBox.DataSource = Me.PlantelBindingSource
        Me.AnilhaComboBox.DisplayMember = "anilha"
        Me.AnilhaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AnilhaComboBox.FormattingEnabled = True
        Me.AnilhaComboBox.Location = New System.Drawing.Point(120, 57)
        Me.AnilhaComboBox.Name = "AnilhaComboBox"
        Me.AnilhaComboBox.Size = New System.Drawing.Size(150, 21)
        Me.AnilhaComboBox.TabIndex = 1
        '
        'NomeLabel
        '
        NomeLabel.AutoSize = True
        NomeLabel.BackColor = System.Drawing.Color.White
        NomeLabel.ForeColor = System.Drawing.Color.RoyalBlue
        NomeLabel.Location = New System.Drawing.Point(24, 90)
        NomeLabel.Name = "NomeLabel"
        NomeLabel.Text = "Nome"
        '
        'NomeTextBox
        '
        Me.NomeTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "nome", True))
        Me.NomeTextBox.Location = New System.Drawing.Point(120, 87)
        Me.NomeTextBox.Name = "NomeTextBox"
        Me.NomeTextBox.ReadOnly = True
        Me.NomeTextBox.Size = New System.Drawing.Size(300, 20)
        Me.NomeTextBox.TabIndex = 2
        '
        'SexoLabel
        '
        SexoLabel.AutoSize = True
        SexoLabel.BackColor = System.Drawing.Color.White
        SexoLabel.ForeColor = System.Drawing.Color.RoyalBlue
        SexoLabel.Location = New System.Drawing.Point(24, 120)
        SexoLabel.Name = "SexoLabel"
        SexoLabel.Text = "Sexo"
        '
        'SexoTextBox
        '
        Me.SexoTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.PlantelBindingSource, "sexo", True))
        Me.SexoTextBox.Location = New System.Drawing.Point(120, 117)
        Me.SexoTextBox.Name = "SexoTextBox"
        Me.SexoTextBox.ReadOnly = True
        Me.SexoTextBox.Size = New System.Drawing.Size(40, 20)
        Me.SexoTextBox.TabIndex = 3
        '
        'bt_gerapdf
        '
        Me.bt_gerapdf.Location = New System.Drawing.Point(120, 160)
        Me.bt_gerapdf.Name = "bt_gerapdf"
        Me.bt_gerapdf.Size = New System.Drawing.Size(100, 23)
        Me.bt_gerapdf.TabIndex = 4
        Me.bt_gerapdf.Text = "Gerar PDF"
        Me.bt_gerapdf.UseVisualStyleBackColor = True
        '
        'bt_menu
        '
        Me.bt_menu.Location = New System.Drawing.Point(390, 200)
        Me.bt_menu.Name = "bt_menu"
        Me.bt_menu.Size = New System.Drawing.Size(75, 23)
        Me.bt_menu.TabIndex = 5
        Me.bt_menu.Text = "Menu"
        Me.bt_menu.UseVisualStyleBackColor = True
        '
        'bt_sair
        '
        Me.bt_sair.Location = New System.Drawing.Point(471, 200)
        Me.bt_sair.Name = "bt_sair"
        Me.bt_sair.Size = New System.Drawing.Size(75, 23)
        Me.bt_sair.TabIndex = 6
        Me.bt_sair.Text = "Sair"
        Me.bt_sair.UseVisualStyleBackColor = True
        '
        'pdf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(560, 260)
        Me.Controls.Add(AnilhaLabel)
        Me.Controls.Add(Me.AnilhaComboBox)
        Me.Controls.Add(NomeLabel)
        Me.Controls.Add(Me.NomeTextBox)
        Me.Controls.Add(SexoLabel)
        Me.Controls.Add(Me.SexoTextBox)
        Me.Controls.Add(Me.bt_gerapdf)
        Me.Controls.Add(Me.bt_menu)
        Me.Controls.Add(Me.bt_sair)
        Me.Controls.Add(Me.PlantelBindingNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "pdf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle para Criação de Passeriformes - Gera PDF da árvore genealógica"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.bdccpDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantelBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantelBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlantelBindingNavigator.ResumeLayout(False)
        Me.PlantelBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents SobreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bdccpDataSet As CYDEVEX.bdccpDataSet
    Friend WithEvents PlantelBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents PlantelTableAdapter As CYDEVEX.bdccpDataSetTableAdapters.plantelTableAdapter
    Friend WithEvents PlantelBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents AnilhaComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents NomeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SexoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents bt_gerapdf As System.Windows.Forms.Button
    Friend WithEvents bt_sair As System.Windows.Forms.Button
    Friend WithEvents bt_menu As System.Windows.Forms.Button
End Class
End Namespace
