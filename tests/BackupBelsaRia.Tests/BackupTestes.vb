' The main window, Backup.
Public Class BackupTestes

    ''' <summary>Opens the window as the program does (it hides itself in the tray), then shows it
    ''' again as the tray icon's double-click does.</summary>
    Private Function Aberta() As Backup
        Dim janela As New Backup
        janela.Show()
        FecharBaloes()
        ' The tray handler is not clicked for real but invoked by name through Disparar, with a
        ' left-button double-click of two clicks at position 0,0.
        Disparar(janela, "NotifyIcon1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Return janela
    End Function

    <Fact>
    Sub AoIniciarMostraAEmpresaECarregaAConfiguracaoGeral()
        ' These rows must exist before Aberta, because the window reads the company and the
        ' general settings while it opens.
        ApontarParaServidor()
        Consultar("INSERT INTO tblDadosEmpresa (CodigoEmpresa, RasaoSocial, CnpjEmpresa) VALUES (1, @p0, @p1)", "Mercado Belsa", "12.345.678/0001-90")
        Consultar("INSERT INTO tblConfiguracaoGeral (Descricao, Definicao, Obs) VALUES (@p0, @p1, ''), (@p2, @p3, '')", "Impressora", "EPSON", "HoraBackup", "23:30")
        Dim janela As Backup = Aberta()
        ' The company label joins the name and the tax number with " - ", so both inserted values
        ' must appear in that order.
        Assert.Equal("Mercado Belsa - 12.345.678/0001-90", janela.lblRasaoEmpresa.Text)
        Assert.Equal("23:30", janela.txtHorabackup.Text)
        ' No Usar_BancoDados_Diferentes value is set here, so the label shows the "Não" form.
        Assert.Equal("Usar Banco de Dados Dierentes : Não", janela.lblusarBancoDados.Text)
        Fechar(janela)
    End Sub

    <Fact>
    Sub BancoRecusadoDeixaORestoDaJanelaCarregado()
        ApontarParaServidor()
        ' With a wrong password the database reads fail while the window opens, and this test
        ' checks that fields filled from Configuracoes still get their values.
        Configuracoes.Senha_Banco = "errada"
        Configuracoes.HoraBackup = "06:15"
        ' A lowercase "s" still gives the "Sim" label, so the window does not depend on the
        ' letter's case here.
        Configuracoes.Usar_BancoDados_Diferentes = "s"
        Dim janela As Backup = Aberta()
        Assert.Equal("06:15", janela.txtHorabackup.Text)
        Assert.Equal("errada", janela.txtSenhaBanco.Text)
        Assert.Equal("Usar Banco de Dados Dierentes : Sim", janela.lblusarBancoDados.Text)
        Fechar(janela)
    End Sub

    <Fact>
    Sub MinimizarEscondeEDuploCliqueNaBandejaMostra()
        NovasConfiguracoes()
        Dim janela As Backup = Aberta()
        ' Minimizing hides the window, so Visible turns False instead of the window only shrinking
        ' to the taskbar.
        janela.btnMinimizar.PerformClick()
        Assert.False(janela.Visible)
        Disparar(janela, "NotifyIcon1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(janela.Visible)
        Fechar(janela)
    End Sub

    <Fact>
    Sub ConfigurarLigaEDesligaOGrupo()
        NovasConfiguracoes()
        Dim janela As Backup = Aberta()
        ' Each click flips the Configuracao group's Enabled: the first click enables it and the
        ' second disables it again.
        janela.btnConfigurar.PerformClick()
        Assert.True(janela.Configuracao.Enabled)
        janela.btnConfigurar.PerformClick()
        Assert.False(janela.Configuracao.Enabled)
        Fechar(janela)
    End Sub

    <Fact>
    Sub EscolherServidorListaSeusBancosOuAvisa()
        ApontarParaServidor()
        Dim janela As Backup = Aberta()
        janela.btnConfigurar.PerformClick()
        ' Put in the combo as ServerList.GetServerList would on Windows.
        janela.txtServidor.Items.AddRange({"127.0.0.1," & Porta, "127.0.0.1," & Porta})
        ' Changing the selected server is what fills the database combo, and system databases such
        ' as master are left out of that list.
        janela.txtServidor.SelectedIndex = 0
        Assert.Contains("COMERCIAL", janela.txtNomeBancoDados.Items.Cast(Of String))
        Assert.DoesNotContain("master", janela.txtNomeBancoDados.Items.Cast(Of String))
        ' The two combo entries are the same server, so the second selection changes only the
        ' password in use, and that alone must produce the failure text.
        janela.txtSenhaBanco.Text = "errada"
        janela.txtServidor.SelectedIndex = 1
        Assert.Equal("Não foi encontrado o Sql no local: 127.0.0.1," & Porta & " ou o ususario e senha do sql não estão corretas!", janela.txtTela.Text)
        ' The failure text goes both to txtTela and to Configuracoes.TelaMensagem, and the two
        ' must match.
        Assert.Equal(janela.txtTela.Text, Configuracoes.TelaMensagem)
        Fechar(janela)
    End Sub

    <Fact>
    Sub TestarConectaOuMostraOErro()
        ApontarParaServidor()
        Dim janela As Backup = Aberta()
        janela.btnConfigurar.PerformClick()
        Assert.Equal({"Conexão Com Banco COMERCIAL realizada com sucesso!"}, Mensagens(AddressOf janela.Button1.PerformClick))
        janela.txtSenhaBanco.Text = "errada"
        ' With the wrong password exactly one message appears; Single fails if there are none or
        ' several, and the server's own login error is included in it.
        Dim erro As String = Mensagens(AddressOf janela.Button1.PerformClick).Single
        Assert.StartsWith("Não foi possivel conectar ao banco de dados, erro: ", erro)
        Assert.Contains("Login failed for user 'sa'.", erro)
        Fechar(janela)
    End Sub

    <Fact>
    Sub GravarGuardaAsConfiguracoes()
        ApontarParaServidor()
        Dim janela As Backup = Aberta()
        janela.btnConfigurar.PerformClick()
        janela.txtServidor.Items.Add("localhost," & Porta)
        janela.txtServidor.SelectedIndex = 0
        ' The database must be picked after the server, because choosing the server refills the
        ' database combo.
        janela.txtNomeBancoDados.SelectedItem = "COMERCIAL"
        janela.txtHorabackup.Text = "23:30"
        janela.txtDiasparabackup.Text = "10"
        Assert.Equal({"Gravado com Sucesso!"}, Mensagens(AddressOf janela.btnGravar.PerformClick))
        Fechar(janela)
        ' Reload reads the saved settings back, so these checks see what btnGravar persisted and
        ' not values still held in memory.
        Configuracoes.Reload()
        Assert.Equal({"localhost," & Porta, "COMERCIAL", "sa", Senha, "23:30"},
                     {Configuracoes.Local_Servidor, Configuracoes.Nome_Banco, Configuracoes.Usuario_Banco, Configuracoes.Senha_Banco, Configuracoes.HoraBackup})
        ' The text "10" from the days box is stored as the number 10.
        Assert.Equal(10, Configuracoes.diasBackup)
    End Sub

    <Fact>
    Sub IncluirEExcluirPastas()
        NovasConfiguracoes()
        Dim janela As Backup = Aberta()
        For Each pasta As String In {"/tmp/um", "/tmp/dois", "/tmp/dois2"}
            janela.txtPastaSalvar.Text = pasta
            janela.btnIncluir.PerformClick()
        Next
        ' Included folders build up one per line in TextBox1, joined with vbNewLine.
        Assert.Equal("/tmp/um" & vbNewLine & "/tmp/dois" & vbNewLine & "/tmp/dois2", janela.TextBox1.Text)
        ' Only the whole entry goes, not the start of a longer one; then the first, then the last one left.
        janela.txtPastaSalvar.Text = "/tmp/dois"
        janela.btnExcluir.PerformClick()
        ' PastasBackupSistema holds the same newline-joined list that TextBox1 shows.
        Assert.Equal("/tmp/um" & vbNewLine & "/tmp/dois2", Configuracoes.PastasBackupSistema)
        janela.txtPastaSalvar.Text = "/tmp/um"
        janela.btnExcluir.PerformClick()
        Assert.Equal("/tmp/dois2", Configuracoes.PastasBackupSistema)
        janela.txtPastaSalvar.Text = "/tmp/dois2"
        janela.btnExcluir.PerformClick()
        Assert.Equal("", janela.TextBox1.Text)
        janela.txtPastaSalvar.Text = "/tmp/um"
        janela.btnIncluir.PerformClick()
        ' Including and then excluding the same single entry brings the list back to empty.
        janela.btnExcluir.PerformClick()
        Assert.Equal("", janela.TextBox1.Text)
        Fechar(janela)
    End Sub

    <Fact>
    Sub BackupGravaNaPastaEApagaOsAntigos()
        ApontarParaServidor()
        Dim pasta As String = PastaNova()
        Dim antigo As String = IO.Path.Combine(pasta, "antigo.BAK")
        Dim recente As String = IO.Path.Combine(pasta, "recente.BAK")
        IO.File.WriteAllText(antigo, "")
        ' The old file is 8 days old and the recent one 7 days less an hour, so the cleanup
        ' cut-off falls between them; the spare hour keeps the recent file inside the limit even
        ' if the run is slow.
        IO.File.SetLastWriteTime(antigo, Now.AddDays(-8))
        IO.File.WriteAllText(recente, "")
        IO.File.SetLastWriteTime(recente, Now.AddDays(-7).AddHours(1))
        Configuracoes.PastasBackupSistema = pasta
        Dim janela As Backup = Aberta()
        janela.btnBackup.PerformClick()
        ' The backup runs on a thread kept in the private field trdBackup, so the test reads it by
        ' reflection and waits until it ends before checking files, which could otherwise be
        ' missing.
        Dim backup As Threading.Thread = GetType(Backup).GetField("trdBackup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(janela)
        Esperar(Function() Not backup.IsAlive)
        Fechar(janela)
        ' After the backup, TelaMensagem records the date of the last backup in dd/MM/yyyy form.
        Assert.StartsWith("Ultimo Backup realizado dia " & Now.ToString("dd/MM/yyyy") & " Horario ", Configuracoes.TelaMensagem)
        Assert.False(IO.File.Exists(antigo))
        Assert.True(IO.File.Exists(recente))
        ' The backup file is named with the database name, then 14 digits, then .BAK, and Single
        ' also requires that exactly one such file exists.
        Assert.Matches("^COMERCIAL\d{14}\.BAK$", IO.Path.GetFileName(IO.Directory.GetFiles(pasta, "COMERCIAL*").Single))
    End Sub

    <Fact>
    Sub RelogioAndaESairFecha()
        NovasConfiguracoes()
        Dim janela As Backup = Aberta()
        ' One timer tick is enough to write the current time into lblHora as two digits for each
        ' part.
        Disparar(janela, "Timer1_Tick", EventArgs.Empty)
        Assert.Matches("^\d\d:\d\d:\d\d$", janela.lblHora.Text)
        ' Hidden first: under Mono a window disposed while shown keeps receiving X events.
        janela.Hide()
        Disparar(janela, "btnSair_Click", EventArgs.Empty)
        ' btnSair_Click closes the window, which leaves it disposed.
        Assert.True(janela.IsDisposed)
    End Sub
End Class
