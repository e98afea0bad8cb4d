<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Backup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Backup))
        Me.Centralizar = New System.Windows.Forms.GroupBox()
        Me.btnExcluir = New System.Windows.Forms.Button()
        Me.Configuracao = New System.Windows.Forms.GroupBox()
        Me.txtDiasparabackup = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHorabackup = New System.Windows.Forms.MaskedTextBox()
        Me.txtSenhaBanco = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnGravar = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtUsuarioBanco = New System.Windows.Forms.TextBox()
        Me.txtServidor = New System.Windows.Forms.ComboBox()
        Me.txtNomeBancoDados = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnIncluir = New System.Windows.Forms.Button()
        Me.txtPastaSalvar = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.txtTela = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.btnConfigurar = New System.Windows.Forms.Button()
        Me.btnMinimizar = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.lblRasaoEmpresa = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblusarBancoDados = New System.Windows.Forms.Label()
        Me.Centralizar.SuspendLayout()
        Me.Configuracao.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Centralizar
        '
        Me.Centralizar.Controls.Add(Me.lblRasaoEmpresa)
        Me.Centralizar.Controls.Add(Me.btnExcluir)
        Me.Centralizar.Controls.Add(Me.Configuracao)
        Me.Centralizar.Controls.Add(Me.PictureBox1)
        Me.Centralizar.Controls.Add(Me.Label2)
        Me.Centralizar.Controls.Add(Me.btnIncluir)
        Me.Centralizar.Controls.Add(Me.txtPastaSalvar)
        Me.Centralizar.Controls.Add(Me.TextBox1)
        Me.Centralizar.Controls.Add(Me.btnBackup)
        Me.Centralizar.Controls.Add(Me.txtTela)
        Me.Centralizar.Location = New System.Drawing.Point(38, 55)
        Me.Centralizar.Name = "Centralizar"
        Me.Centralizar.Size = New System.Drawing.Size(827, 555)
        Me.Centralizar.TabIndex = 0
        Me.Centralizar.TabStop = False
        '
        'btnExcluir
        '
        Me.btnExcluir.BackColor = System.Drawing.Color.GreenYellow
        Me.btnExcluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.ForeColor = System.Drawing.Color.Black
        Me.btnExcluir.Location = New System.Drawing.Point(179, 285)
        Me.btnExcluir.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(137, 48)
        Me.btnExcluir.TabIndex = 1211
        Me.btnExcluir.Text = "Excluir"
        Me.btnExcluir.UseVisualStyleBackColor = False
        '
        'Configuracao
        '
        Me.Configuracao.Controls.Add(Me.txtDiasparabackup)
        Me.Configuracao.Controls.Add(Me.Label6)
        Me.Configuracao.Controls.Add(Me.Label8)
        Me.Configuracao.Controls.Add(Me.Label4)
        Me.Configuracao.Controls.Add(Me.txtHorabackup)
        Me.Configuracao.Controls.Add(Me.txtSenhaBanco)
        Me.Configuracao.Controls.Add(Me.Label7)
        Me.Configuracao.Controls.Add(Me.Label3)
        Me.Configuracao.Controls.Add(Me.btnGravar)
        Me.Configuracao.Controls.Add(Me.Label5)
        Me.Configuracao.Controls.Add(Me.Button1)
        Me.Configuracao.Controls.Add(Me.txtUsuarioBanco)
        Me.Configuracao.Controls.Add(Me.txtServidor)
        Me.Configuracao.Controls.Add(Me.txtNomeBancoDados)
        Me.Configuracao.Enabled = False
        Me.Configuracao.Location = New System.Drawing.Point(33, 45)
        Me.Configuracao.Name = "Configuracao"
        Me.Configuracao.Size = New System.Drawing.Size(760, 177)
        Me.Configuracao.TabIndex = 1210
        Me.Configuracao.TabStop = False
        Me.Configuracao.Text = "Configuracao"
        '
        'txtDiasparabackup
        '
        Me.txtDiasparabackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiasparabackup.Location = New System.Drawing.Point(657, 101)
        Me.txtDiasparabackup.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiasparabackup.Name = "txtDiasparabackup"
        Me.txtDiasparabackup.Size = New System.Drawing.Size(73, 26)
        Me.txtDiasparabackup.TabIndex = 1218
        Me.txtDiasparabackup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 30)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 20)
        Me.Label6.TabIndex = 1181
        Me.Label6.Text = "Local do Servidor"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(471, 104)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(178, 20)
        Me.Label8.TabIndex = 1219
        Me.Label8.Text = "Dias p/ manter backup"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 143)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(205, 20)
        Me.Label4.TabIndex = 1186
        Me.Label4.Text = "Senha do Banco de dados"
        '
        'txtHorabackup
        '
        Me.txtHorabackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHorabackup.Location = New System.Drawing.Point(657, 61)
        Me.txtHorabackup.Mask = "00:00"
        Me.txtHorabackup.Name = "txtHorabackup"
        Me.txtHorabackup.Size = New System.Drawing.Size(73, 30)
        Me.txtHorabackup.TabIndex = 1217
        Me.txtHorabackup.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtHorabackup.ValidatingType = GetType(Date)
        '
        'txtSenhaBanco
        '
        Me.txtSenhaBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenhaBanco.Location = New System.Drawing.Point(243, 135)
        Me.txtSenhaBanco.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSenhaBanco.Name = "txtSenhaBanco"
        Me.txtSenhaBanco.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSenhaBanco.Size = New System.Drawing.Size(203, 26)
        Me.txtSenhaBanco.TabIndex = 1185
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(471, 72)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 20)
        Me.Label7.TabIndex = 1216
        Me.Label7.Text = "Horario backup"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 110)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(220, 20)
        Me.Label3.TabIndex = 1184
        Me.Label3.Text = "Usuário do Banco de Dados"
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnGravar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.Location = New System.Drawing.Point(614, 134)
        Me.btnGravar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(128, 28)
        Me.btnGravar.TabIndex = 1212
        Me.btnGravar.Text = "Gravar"
        Me.btnGravar.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 73)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(206, 20)
        Me.Label5.TabIndex = 1183
        Me.Label5.Text = "Nome do Banco de Dados"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.GreenYellow
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(466, 134)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 28)
        Me.Button1.TabIndex = 1211
        Me.Button1.Text = "Testar"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtUsuarioBanco
        '
        Me.txtUsuarioBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuarioBanco.Location = New System.Drawing.Point(243, 101)
        Me.txtUsuarioBanco.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUsuarioBanco.Name = "txtUsuarioBanco"
        Me.txtUsuarioBanco.Size = New System.Drawing.Size(203, 26)
        Me.txtUsuarioBanco.TabIndex = 1182
        '
        'txtServidor
        '
        Me.txtServidor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServidor.FormattingEnabled = True
        Me.txtServidor.Location = New System.Drawing.Point(243, 27)
        Me.txtServidor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtServidor.Name = "txtServidor"
        Me.txtServidor.Size = New System.Drawing.Size(203, 28)
        Me.txtServidor.TabIndex = 1187
        '
        'txtNomeBancoDados
        '
        Me.txtNomeBancoDados.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeBancoDados.FormattingEnabled = True
        Me.txtNomeBancoDados.Location = New System.Drawing.Point(243, 65)
        Me.txtNomeBancoDados.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNomeBancoDados.Name = "txtNomeBancoDados"
        Me.txtNomeBancoDados.Size = New System.Drawing.Size(203, 28)
        Me.txtNomeBancoDados.TabIndex = 1188
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(30, 230)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(220, 17)
        Me.Label2.TabIndex = 1209
        Me.Label2.Text = "Selecione pasta para Backup"
        '
        'btnIncluir
        '
        Me.btnIncluir.BackColor = System.Drawing.Color.GreenYellow
        Me.btnIncluir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIncluir.ForeColor = System.Drawing.Color.Black
        Me.btnIncluir.Location = New System.Drawing.Point(34, 285)
        Me.btnIncluir.Margin = New System.Windows.Forms.Padding(4)
        Me.btnIncluir.Name = "btnIncluir"
        Me.btnIncluir.Size = New System.Drawing.Size(137, 48)
        Me.btnIncluir.TabIndex = 1208
        Me.btnIncluir.Text = "Incluir"
        Me.btnIncluir.UseVisualStyleBackColor = False
        '
        'txtPastaSalvar
        '
        Me.txtPastaSalvar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPastaSalvar.Location = New System.Drawing.Point(34, 249)
        Me.txtPastaSalvar.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPastaSalvar.Name = "txtPastaSalvar"
        Me.txtPastaSalvar.Size = New System.Drawing.Size(685, 28)
        Me.txtPastaSalvar.TabIndex = 1207
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(34, 341)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(759, 114)
        Me.TextBox1.TabIndex = 1192
        '
        'btnBackup
        '
        Me.btnBackup.BackColor = System.Drawing.Color.Coral
        Me.btnBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBackup.Location = New System.Drawing.Point(540, 285)
        Me.btnBackup.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(179, 49)
        Me.btnBackup.TabIndex = 1190
        Me.btnBackup.Text = "Backup"
        Me.btnBackup.UseVisualStyleBackColor = False
        '
        'txtTela
        '
        Me.txtTela.Location = New System.Drawing.Point(34, 463)
        Me.txtTela.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTela.Multiline = True
        Me.txtTela.Name = "txtTela"
        Me.txtTela.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTela.Size = New System.Drawing.Size(759, 74)
        Me.txtTela.TabIndex = 1191
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblStatus.Location = New System.Drawing.Point(270, 12)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(341, 32)
        Me.lblStatus.TabIndex = 1189
        Me.lblStatus.Text = "BACKUP AUTOMATICO"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(652, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 29)
        Me.Label1.TabIndex = 1213
        Me.Label1.Text = "Hora:"
        '
        'lblHora
        '
        Me.lblHora.AutoSize = True
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.Location = New System.Drawing.Point(736, 12)
        Me.lblHora.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(111, 29)
        Me.lblHora.TabIndex = 1214
        Me.lblHora.Text = "00:00:00"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "BACKUP Ativo."
        Me.NotifyIcon1.BalloonTipTitle = "O Backup BelsaRia Foi Ativado."
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Backup TORDELIA"
        Me.NotifyIcon1.Visible = True
        '
        'btnConfigurar
        '
        Me.btnConfigurar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnConfigurar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfigurar.ForeColor = System.Drawing.Color.Black
        Me.btnConfigurar.Location = New System.Drawing.Point(437, 617)
        Me.btnConfigurar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnConfigurar.Name = "btnConfigurar"
        Me.btnConfigurar.Size = New System.Drawing.Size(137, 39)
        Me.btnConfigurar.TabIndex = 1209
        Me.btnConfigurar.Text = "Configurar"
        Me.btnConfigurar.UseVisualStyleBackColor = False
        '
        'btnMinimizar
        '
        Me.btnMinimizar.BackColor = System.Drawing.Color.GreenYellow
        Me.btnMinimizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinimizar.ForeColor = System.Drawing.Color.Black
        Me.btnMinimizar.Location = New System.Drawing.Point(583, 617)
        Me.btnMinimizar.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMinimizar.Name = "btnMinimizar"
        Me.btnMinimizar.Size = New System.Drawing.Size(137, 39)
        Me.btnMinimizar.TabIndex = 1215
        Me.btnMinimizar.Text = "Minimizar"
        Me.btnMinimizar.UseVisualStyleBackColor = False
        '
        'btnSair
        '
        Me.btnSair.BackColor = System.Drawing.Color.GreenYellow
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.ForeColor = System.Drawing.Color.Black
        Me.btnSair.Location = New System.Drawing.Point(728, 617)
        Me.btnSair.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(137, 39)
        Me.btnSair.TabIndex = 1216
        Me.btnSair.Text = "Sair"
        Me.btnSair.UseVisualStyleBackColor = False
        '
        'lblRasaoEmpresa
        '
        Me.lblRasaoEmpresa.AutoSize = True
        Me.lblRasaoEmpresa.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRasaoEmpresa.Location = New System.Drawing.Point(41, 16)
        Me.lblRasaoEmpresa.Name = "lblRasaoEmpresa"
        Me.lblRasaoEmpresa.Size = New System.Drawing.Size(109, 24)
        Me.lblRasaoEmpresa.TabIndex = 1212
        Me.lblRasaoEmpresa.Text = "EMPRESA"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.PastaProcura
        Me.PictureBox1.Location = New System.Drawing.Point(743, 245)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1210
        Me.PictureBox1.TabStop = False
        '
        'lblusarBancoDados
        '
        Me.lblusarBancoDados.AutoSize = True
        Me.lblusarBancoDados.Location = New System.Drawing.Point(35, 629)
        Me.lblusarBancoDados.Name = "lblusarBancoDados"
        Me.lblusarBancoDados.Size = New System.Drawing.Size(212, 17)
        Me.lblusarBancoDados.TabIndex = 1217
        Me.lblusarBancoDados.Text = "Usar Banco de Dados Dierentes"
        '
        'Backup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(902, 669)
        Me.Controls.Add(Me.lblusarBancoDados)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnMinimizar)
        Me.Controls.Add(Me.btnConfigurar)
        Me.Controls.Add(Me.Centralizar)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblHora)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Backup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup"
        Me.Centralizar.ResumeLayout(False)
        Me.Centralizar.PerformLayout()
        Me.Configuracao.ResumeLayout(False)
        Me.Configuracao.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Centralizar As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents btnIncluir As Button
    Friend WithEvents txtPastaSalvar As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents btnBackup As Button
    Friend WithEvents txtTela As TextBox
    Friend WithEvents txtNomeBancoDados As ComboBox
    Friend WithEvents txtServidor As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtUsuarioBanco As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSenhaBanco As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lblStatus As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents btnGravar As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblHora As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtHorabackup As MaskedTextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtDiasparabackup As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents btnConfigurar As Button
    Friend WithEvents Configuracao As GroupBox
    Friend WithEvents btnMinimizar As Button
    Friend WithEvents btnSair As Button
    Friend WithEvents btnExcluir As Button
    Friend WithEvents lblRasaoEmpresa As Label
    Friend WithEvents lblusarBancoDados As Label
End Class
