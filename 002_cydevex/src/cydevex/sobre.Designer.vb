Namespace CYDEVEX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sobre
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sobre))
        Me.Label_versao = New System.Windows.Forms.Label()
        Me.Label_avisolei = New System.Windows.Forms.Label()
        Me.Label_desenvolvido = New System.Windows.Forms.Label()
        Me.bt_OK = New System.Windows.Forms.Button()
        Me.bt_registrar = New System.Windows.Forms.Button()
        Me.Label_dtinstalacao = New System.Windows.Forms.Label()
        Me.Label_ni = New System.Windows.Forms.Label()
        Me.Label_informacoes = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label_versao
        '
        Me.Label_versao.AutoSize = True
        Me.Label_versao.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label_versao.Location = New System.Drawing.Point(23, 18)
        Me.Label_versao.Name = "Label_versao"
        Me.Label_versao.Size = New System.Drawing.Size(40, 13)
        Me.Label_versao.TabIndex = 0
        Me.Label_versao.Text = "Versão"
        '
        'Label_avisolei
        '
        Me.Label_avisolei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label_avisolei.Location = New System.Drawing.Point(40, 144)
        Me.Label_avisolei.Name = "Label_avisolei"
        Me.Label_avisolei.Size = New System.Drawing.Size(306, 61)
        Me.Label_avisolei.TabIndex = 1
        Me.Label_avisolei.Text = resources.GetString("Label_avisolei.Text")
        Me.Label_avisolei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_desenvolvido
        '
        Me.Label_desenvolvido.AutoSize = True
        Me.Label_desenvolvido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_desenvolvido.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label_desenvolvido.Location = New System.Drawing.Point(23, 59)
        Me.Label_desenvolvido.Name = "Label_desenvolvido"
        Me.Label_desenvolvido.Size = New System.Drawing.Size(224, 13)
        Me.Label_desenvolvido.TabIndex = 2
        Me.Label_desenvolvido.Text = "Desenvolvido por Carlos M. Souza"
        '
        'bt_OK
        '
        Me.bt_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bt_OK.Location = New System.Drawing.Point(98, 225)
        Me.bt_OK.Name = "bt_OK"
        Me.bt_OK.Size = New System.Drawing.Size(75, 23)
        Me.bt_OK.TabIndex = 3
        Me.bt_OK.Text = "Fechar"
        Me.bt_OK.UseVisualStyleBackColor = True
        '
        'bt_registrar
        '
        Me.bt_registrar.ForeColor = System.Drawing.Color.Black
        Me.bt_registrar.Location = New System.Drawing.Point(217, 225)
        Me.bt_registrar.Name = "bt_registrar"
        Me.bt_registrar.Size = New System.Drawing.Size(75, 23)
        Me.bt_registrar.TabIndex = 4
        Me.bt_registrar.Text = "Registrar"
        Me.bt_registrar.UseVisualStyleBackColor = True
        '
        'Label_dtinstalacao
        '
        Me.Label_dtinstalacao.AutoSize = True
        Me.Label_dtinstalacao.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label_dtinstalacao.Location = New System.Drawing.Point(23, 38)
        Me.Label_dtinstalacao.Name = "Label_dtinstalacao"
        Me.Label_dtinstalacao.Size = New System.Drawing.Size(97, 13)
        Me.Label_dtinstalacao.TabIndex = 5
        Me.Label_dtinstalacao.Text = "Data de Instalação"
        '
        'Label_ni
        '
        Me.Label_ni.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_ni.ForeColor = System.Drawing.Color.Maroon
        Me.Label_ni.Location = New System.Drawing.Point(1, 109)
        Me.Label_ni.Name = "Label_ni"
        Me.Label_ni.Size = New System.Drawing.Size(390, 23)
        Me.Label_ni.TabIndex = 6
        Me.Label_ni.Text = "Número de Instalação"
        Me.Label_ni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_informacoes
        '
        Me.Label_informacoes.AutoSize = True
        Me.Label_informacoes.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label_informacoes.Location = New System.Drawing.Point(24, 74)
        Me.Label_informacoes.Name = "Label_informacoes"
        Me.Label_informacoes.Size = New System.Drawing.Size(210, 13)
        Me.Label_informacoes.TabIndex = 7
        Me.Label_informacoes.Text = "Informações: contato@suporte.example"
        '
        'sobre
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(391, 266)
        Me.Controls.Add(Me.Label_informacoes)
        Me.Controls.Add(Me.Label_ni)
        Me.Controls.Add(Me.Label_dtinstalacao)
        Me.Controls.Add(Me.bt_registrar)
        Me.Controls.Add(Me.bt_OK)
        Me.Controls.Add(Me.Label_desenvolvido)
        Me.Controls.Add(Me.Label_avisolei)
        Me.Controls.Add(Me.Label_versao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "sobre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Controle para Criação de Passeriformes - Sobre..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_versao As System.Windows.Forms.Label
    Friend WithEvents Label_avisolei As System.Windows.Forms.Label
    Friend WithEvents Label_desenvolvido As System.Windows.Forms.Label
    Friend WithEvents bt_OK As System.Windows.Forms.Button
    Friend WithEvents bt_registrar As System.Windows.Forms.Button
    Friend WithEvents Label_dtinstalacao As System.Windows.Forms.Label
    Friend WithEvents Label_ni As System.Windows.Forms.Label
    Friend WithEvents Label_informacoes As System.Windows.Forms.Label
End Class
End Namespace
