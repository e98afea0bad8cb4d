<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ColunaDescricao = New System.Windows.Forms.ColumnHeader()
        Me.ColunaItem = New System.Windows.Forms.ColumnHeader()
        Me.ckbxCodigoJaUsado = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.txtDias = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnCadastrar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNumeroCadastroCaixa = New System.Windows.Forms.TextBox()
        Me.txtNomePc = New System.Windows.Forms.TextBox()
        Me.btnReiniciar = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cbxPerfilEstabelecimento = New System.Windows.Forms.ComboBox()
        Me.btnlimpar = New System.Windows.Forms.Button()
        Me.btnPesquisar = New System.Windows.Forms.Button()
        Me.txbPesquisar = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtObs = New System.Windows.Forms.TextBox()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.btnGravar = New System.Windows.Forms.Button()
        Me.txtDefinicao = New System.Windows.Forms.TextBox()
        Me.lstConfiguracao = New System.Windows.Forms.ListView()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ColunaDescricao
        '
        Me.ColunaDescricao.Text = "Descricao"
        Me.ColunaDescricao.Width = 440
        '
        'ColunaItem
        '
        Me.ColunaItem.Text = "Cod"
        '
        'ckbxCodigoJaUsado
        '
        Me.ckbxCodigoJaUsado.AutoSize = True
        Me.ckbxCodigoJaUsado.Location = New System.Drawing.Point(752, 415)
        Me.ckbxCodigoJaUsado.Name = "ckbxCodigoJaUsado"
        Me.ckbxCodigoJaUsado.Size = New System.Drawing.Size(321, 21)
        Me.ckbxCodigoJaUsado.TabIndex = 4070
        Me.ckbxCodigoJaUsado.Text = "Gravar Codigo já Usado em outro computador"
        Me.ckbxCodigoJaUsado.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(752, 355)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(248, 24)
        Me.Label8.TabIndex = 4069
        Me.Label8.Text = "Perfil do Estabelecimento"
        '
        'lblHora
        '
        Me.lblHora.AutoSize = True
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.Location = New System.Drawing.Point(1213, 9)
        Me.lblHora.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(98, 24)
        Me.lblHora.TabIndex = 4067
        Me.lblHora.Text = "00000000"
        Me.lblHora.Visible = False
        '
        'txtDias
        '
        Me.txtDias.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDias.Location = New System.Drawing.Point(1241, 116)
        Me.txtDias.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(76, 29)
        Me.txtDias.TabIndex = 4066
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.GreenYellow
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(1196, 456)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(135, 42)
        Me.Button1.TabIndex = 4065
        Me.Button1.Text = "Apagar"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.GreenYellow
        Me.btnBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(862, 573)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(113, 42)
        Me.btnBackup.TabIndex = 4064
        Me.btnBackup.Text = "Backup"
        Me.btnBackup.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(836, 553)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(417, 17)
        Me.Label7.TabIndex = 4063
        Me.Label7.Text = "Atenção: ao cadastrar nº do caixa Sempre usar 3 digitos inteiros."
        '
        'btnCadastrar
        '
        Me.btnCadastrar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnCadastrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCadastrar.Location = New System.Drawing.Point(1056, 456)
        Me.btnCadastrar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCadastrar.Name = "btnCadastrar"
        Me.btnCadastrar.Size = New System.Drawing.Size(135, 42)
        Me.btnCadastrar.TabIndex = 4062
        Me.btnCadastrar.Text = "Cadastrar"
        Me.btnCadastrar.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(748, 494)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(143, 24)
        Me.Label5.TabIndex = 4061
        Me.Label5.Text = "Numero Caixa"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(748, 436)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(216, 24)
        Me.Label6.TabIndex = 4060
        Me.Label6.Text = "Nome do Computador"
        '
        'txtNumeroCadastroCaixa
        '
        Me.txtNumeroCadastroCaixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumeroCadastroCaixa.Location = New System.Drawing.Point(752, 520)
        Me.txtNumeroCadastroCaixa.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNumeroCadastroCaixa.Name = "txtNumeroCadastroCaixa"
        Me.txtNumeroCadastroCaixa.Size = New System.Drawing.Size(296, 29)
        Me.txtNumeroCadastroCaixa.TabIndex = 4059
        Me.txtNumeroCadastroCaixa.Text = "000"
        '
        'txtNomePc
        '
        Me.txtNomePc.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomePc.Location = New System.Drawing.Point(752, 462)
        Me.txtNomePc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNomePc.Name = "txtNomePc"
        Me.txtNomePc.Size = New System.Drawing.Size(296, 29)
        Me.txtNomePc.TabIndex = 4058
        '
        'btnReiniciar
        '
        Me.btnReiniciar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnReiniciar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReiniciar.Location = New System.Drawing.Point(1098, 573)
        Me.btnReiniciar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReiniciar.Name = "btnReiniciar"
        Me.btnReiniciar.Size = New System.Drawing.Size(113, 42)
        Me.btnReiniciar.TabIndex = 4057
        Me.btnReiniciar.Text = "Reiniciar"
        Me.btnReiniciar.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'cbxPerfilEstabelecimento
        '
        Me.cbxPerfilEstabelecimento.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxPerfilEstabelecimento.FormattingEnabled = True
        Me.cbxPerfilEstabelecimento.Items.AddRange(New Object() {"Bar,Restaurante", "AutoCenter", "Mercado", "Deposito", "Variedades"})
        Me.cbxPerfilEstabelecimento.Location = New System.Drawing.Point(752, 381)
        Me.cbxPerfilEstabelecimento.Margin = New System.Windows.Forms.Padding(4)
        Me.cbxPerfilEstabelecimento.Name = "cbxPerfilEstabelecimento"
        Me.cbxPerfilEstabelecimento.Size = New System.Drawing.Size(296, 28)
        Me.cbxPerfilEstabelecimento.TabIndex = 4068
        '
        'btnlimpar
        '
        Me.btnlimpar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnlimpar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnlimpar.Location = New System.Drawing.Point(744, 573)
        Me.btnlimpar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnlimpar.Name = "btnlimpar"
        Me.btnlimpar.Size = New System.Drawing.Size(113, 42)
        Me.btnlimpar.TabIndex = 4056
        Me.btnlimpar.Text = "limpar"
        Me.btnlimpar.UseVisualStyleBackColor = False
        '
        'btnPesquisar
        '
        Me.btnPesquisar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnPesquisar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPesquisar.Location = New System.Drawing.Point(596, 33)
        Me.btnPesquisar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.Size = New System.Drawing.Size(140, 38)
        Me.btnPesquisar.TabIndex = 4055
        Me.btnPesquisar.Text = "Pesquisar"
        Me.btnPesquisar.UseVisualStyleBackColor = False
        '
        'txbPesquisar
        '
        Me.txbPesquisar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txbPesquisar.Location = New System.Drawing.Point(29, 41)
        Me.txbPesquisar.Margin = New System.Windows.Forms.Padding(4)
        Me.txbPesquisar.Name = "txbPesquisar"
        Me.txbPesquisar.Size = New System.Drawing.Size(545, 29)
        Me.txbPesquisar.TabIndex = 4054
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(758, 150)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(205, 24)
        Me.Label4.TabIndex = 4053
        Me.Label4.Text = "Obs de configuração"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(756, 90)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(254, 24)
        Me.Label3.TabIndex = 4052
        Me.Label3.Text = "Definição de configuração"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(756, 31)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 24)
        Me.Label2.TabIndex = 4051
        Me.Label2.Text = "Descrição Configuração"
        '
        'txtObs
        '
        Me.txtObs.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObs.Location = New System.Drawing.Point(756, 175)
        Me.txtObs.Margin = New System.Windows.Forms.Padding(4)
        Me.txtObs.Multiline = True
        Me.txtObs.Name = "txtObs"
        Me.txtObs.Size = New System.Drawing.Size(561, 176)
        Me.txtObs.TabIndex = 4050
        '
        'btnSair
        '
        Me.btnSair.BackColor = System.Drawing.Color.GreenYellow
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Location = New System.Drawing.Point(1217, 573)
        Me.btnSair.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(113, 42)
        Me.btnSair.TabIndex = 4049
        Me.btnSair.Text = "Sair"
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnGravar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.Location = New System.Drawing.Point(980, 573)
        Me.btnGravar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(113, 42)
        Me.btnGravar.TabIndex = 4047
        Me.btnGravar.Text = "Gravar"
        Me.btnGravar.UseVisualStyleBackColor = False
        '
        'txtDefinicao
        '
        Me.txtDefinicao.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefinicao.Location = New System.Drawing.Point(760, 116)
        Me.txtDefinicao.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDefinicao.Name = "txtDefinicao"
        Me.txtDefinicao.Size = New System.Drawing.Size(456, 29)
        Me.txtDefinicao.TabIndex = 4048
        '
        'lstConfiguracao
        '
        Me.lstConfiguracao.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColunaItem, Me.ColunaDescricao})
        Me.lstConfiguracao.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstConfiguracao.FullRowSelect = True
        Me.lstConfiguracao.GridLines = True
        Me.lstConfiguracao.Location = New System.Drawing.Point(29, 78)
        Me.lstConfiguracao.Margin = New System.Windows.Forms.Padding(4)
        Me.lstConfiguracao.Name = "lstConfiguracao"
        Me.lstConfiguracao.Size = New System.Drawing.Size(705, 536)
        Me.lstConfiguracao.TabIndex = 4046
        Me.lstConfiguracao.UseCompatibleStateImageBehavior = False
        Me.lstConfiguracao.View = System.Windows.Forms.View.Details
        '
        'txtDescricao
        '
        Me.txtDescricao.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(760, 57)
        Me.txtDescricao.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(456, 29)
        Me.txtDescricao.TabIndex = 4045
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(25, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(426, 29)
        Me.Label1.TabIndex = 4044
        Me.Label1.Text = "Selecione configuração do Sistema"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1347, 666)
        Me.Controls.Add(Me.ckbxCodigoJaUsado)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblHora)
        Me.Controls.Add(Me.txtDias)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnCadastrar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtNumeroCadastroCaixa)
        Me.Controls.Add(Me.txtNomePc)
        Me.Controls.Add(Me.btnReiniciar)
        Me.Controls.Add(Me.cbxPerfilEstabelecimento)
        Me.Controls.Add(Me.btnlimpar)
        Me.Controls.Add(Me.btnPesquisar)
        Me.Controls.Add(Me.txbPesquisar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtObs)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.txtDefinicao)
        Me.Controls.Add(Me.lstConfiguracao)
        Me.Controls.Add(Me.txtDescricao)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ColunaDescricao As ColumnHeader
    Friend WithEvents ColunaItem As ColumnHeader
    Friend WithEvents ckbxCodigoJaUsado As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents lblHora As Label
    Friend WithEvents txtDias As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents btnBackup As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents btnCadastrar As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtNumeroCadastroCaixa As TextBox
    Friend WithEvents txtNomePc As TextBox
    Friend WithEvents btnReiniciar As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents cbxPerfilEstabelecimento As ComboBox
    Friend WithEvents btnlimpar As Button
    Friend WithEvents btnPesquisar As Button
    Friend WithEvents txbPesquisar As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtObs As TextBox
    Friend WithEvents btnSair As Button
    Friend WithEvents btnGravar As Button
    Friend WithEvents txtDefinicao As TextBox
    Friend WithEvents lstConfiguracao As ListView
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents Label1 As Label
End Class
