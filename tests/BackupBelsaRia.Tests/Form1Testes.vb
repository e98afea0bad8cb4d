' Form1, system configuration and cashier registration.
Public Class Form1Testes
    ''' <summary>
    ''' Holds the Form1 under test; each test assigns a new window to it.
    ''' </summary>
    Private janela As Form1

    ''' <summary>Opens Form1 with a cashier number already registered, so that it warns of none.</summary>
    Private Function Aberta() As Form1
        ' The cashier number is set before the window is built, so Show finds a registered
        ' cashier, and Assert.Empty checks that no message appeared.
        Configuracoes.NumCadCaixa = "001"
        Dim janela As New Form1
        Assert.Empty(Mensagens(AddressOf janela.Show))
        Return janela
    End Function

    Private Function Listados(janela As Form1) As String()
        ' Each row's second column is compared, which the assertions check against the Descricao
        ' values.
        Return janela.lstConfiguracao.Items.Cast(Of ListViewItem).Select(Function(item) item.SubItems(1).Text).ToArray
    End Function

    <Fact>
    Sub CadastrarGravaOCaixaDepoisAlteraOMesmo()
        ApontarParaServidor()
        janela = New Form1
        ' When no cashier is registered, Show raises exactly these two messages, in this order.
        Assert.Equal({"Não foi Cadastrado o numero do caixa. or favor cadastre o numero do caixa com 3 digito.", "por favor cadastre o numero do caixa!"},
                     Mensagens(AddressOf janela.Show))
        janela.txtNumeroCadastroCaixa.Text = "2"
        Assert.Equal({"Caixa Gravado com Sucesso!"}, Mensagens(AddressOf janela.btnCadastrar.PerformClick))
        janela.txtNumeroCadastroCaixa.Text = "5"
        ' The second click finds this computer's row and updates it instead of inserting a new
        ' one, so the table still holds a single row.
        Assert.Equal({"Caixa Alterado com Sucesso!"}, Mensagens(AddressOf janela.btnCadastrar.PerformClick))
        Fechar(janela)
        Dim caixas As DataTable = Consultar("SELECT NumeroPcTerminal, NumCadCaixa, IdUnica FROM tblCadastroCaixa")
        Assert.Equal(1, caixas.Rows.Count)
        ' The number typed as "5" is stored padded to three digits as "005", next to this
        ' computer's machine name.
        Assert.Equal({Environment.MachineName, "005"}, {caixas.Rows(0)("NumeroPcTerminal"), caixas.Rows(0)("NumCadCaixa")})
        ' The pattern only requires IdUnica to start with the cashier number 5 and end in 1.
        Assert.Matches("^5\d*1$", caixas.Rows(0)("IdUnica"))
        Configuracoes.Reload()
        janela = New Form1
        ' After Reload the window finds this computer's row, shows no warning and fills both
        ' fields from it.
        Assert.Empty(Mensagens(AddressOf janela.Show))
        Assert.Equal("005", janela.txtNumeroCadastroCaixa.Text)
        Assert.Equal(Environment.MachineName, janela.txtNomePc.Text)
        Fechar(janela)
    End Sub

    <Fact>
    Sub NumeroDeOutroComputadorSoComGravarCodigoJaUsado()
        ApontarParaServidor()
        Consultar("INSERT INTO tblCadastroCaixa (NumeroPcTerminal, NumCadCaixa) VALUES (@p0, @p1)", "OUTRO-PC", "003")
        ' This computer's second row, its first deleted: counting its rows alone gives 52 again.
        Consultar("INSERT INTO tblCadastroCaixa (NumeroPcTerminal, NumCadCaixa, NomePc, IdUnica) VALUES (@p0, @p1, @p0, @p2)", Environment.MachineName, "009", "52")
        janela = New Form1
        Mensagens(AddressOf janela.Show)
        janela.txtNumeroCadastroCaixa.Text = "3"
        ' Number 3 is already used by OUTRO-PC, so saving is refused with a warning and no second
        ' "003" row is written.
        Assert.StartsWith("Já existe um caixa cadastrado com esse numero em outro computador.", Mensagens(AddressOf janela.btnCadastrar.PerformClick).Single)
        Assert.Equal(1, Consultar("SELECT * FROM tblCadastroCaixa WHERE NumCadCaixa = @p0", "003").Rows.Count)
        ' Checking ckbxCodigoJaUsado lets a number already used elsewhere be saved, which leaves
        ' two "003" rows.
        janela.ckbxCodigoJaUsado.Checked = True
        Assert.Equal({"Caixa Gravado com Sucesso!"}, Mensagens(AddressOf janela.btnCadastrar.PerformClick))
        Fechar(janela)
        Assert.Equal(2, Consultar("SELECT * FROM tblCadastroCaixa WHERE NumCadCaixa = @p0", "003").Rows.Count)
        ' Two distinct values show that the new IdUnica did not repeat the seeded 52.
        Assert.Equal(2, Consultar("SELECT DISTINCT IdUnica FROM tblCadastroCaixa WHERE NomePc = @p0", Environment.MachineName).Rows.Count)
    End Sub

    <Fact>
    Sub PesquisarListaTodasOuAsQueContemOTexto()
        ApontarParaServidor()
        Consultar("INSERT INTO tblConfiguracaoGeral (Descricao, Definicao, Obs) VALUES (@p0, @p1, @p2), (@p3, @p4, @p5)", "HoraBackup", "23:30", "Hora do backup", "Impressora", "EPSON", "Cupom")
        janela = Aberta()
        janela.btnPesquisar.PerformClick()
        ' An empty search lists every row, here in the order HoraBackup, Impressora.
        Assert.Equal({"HoraBackup", "Impressora"}, Listados(janela))
        janela.txbPesquisar.Text = "PRESS"
        Disparar(janela, "txbPesquisar_KeyDown", New KeyEventArgs(Keys.Enter))
        ' "PRESS" finds "Impressora", so the match here ignores case, and pressing Enter in the
        ' box searches just as the button does.
        Assert.Equal({"Impressora"}, Listados(janela))
        janela.txbPesquisar.Text = "nada"
        janela.btnPesquisar.PerformClick()
        Assert.Empty(Listados(janela))
        ' The database refuses: the error is shown and the window stays.
        Configuracoes.Senha_Banco = "errada"
        ' When the database refuses, exactly one message, "Erro", is shown and the list is left
        ' empty.
        Assert.Equal({"Erro"}, Mensagens(AddressOf janela.btnPesquisar.PerformClick))
        Assert.Empty(Listados(janela))
        Fechar(janela)
    End Sub

    <Fact>
    Sub AbrirEGravarUmaConfiguracao()
        ApontarParaServidor()
        Consultar("INSERT INTO tblConfiguracaoGeral (Descricao, Definicao, Obs) VALUES (@p0, @p1, @p2)", "HoraBackup", "23:30", "Hora do backup")
        janela = Aberta()
        janela.btnPesquisar.PerformClick()
        janela.lstConfiguracao.Items(0).Selected = True
        ' Enter on the selected item loads its description, definition and note into the edit
        ' boxes.
        Disparar(janela, "lstConfiguracao_KeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"HoraBackup", "23:30", "Hora do backup"}, {janela.txtDescricao.Text, janela.txtDefinicao.Text, janela.txtObs.Text})
        janela.txtDefinicao.Text = "22:00"
        Assert.Equal({"Configuração alterada com sucesso!"}, Mensagens(AddressOf janela.btnGravar.PerformClick))
        ' A successful save clears the edit boxes.
        Assert.Equal("", janela.txtDescricao.Text)
        Fechar(janela)
        Assert.Equal("22:00", Consultar("SELECT Definicao FROM tblConfiguracaoGeral WHERE Descricao = @p0", "HoraBackup").Rows(0)(0))
    End Sub

    <Fact>
    Sub NumeroDoCaixaSoDigitosComTresAlgarismos()
        NovasConfiguracoes()
        janela = New Form1
        Dim tecla As New KeyPressEventArgs("a"c)
        ' A letter is marked Handled and so discarded, while a digit passes through.
        Disparar(janela, "txtNumeroCadastroCaixa_KeyPress", tecla)
        Assert.True(tecla.Handled)
        tecla = New KeyPressEventArgs("7"c)
        Disparar(janela, "txtNumeroCadastroCaixa_KeyPress", tecla)
        Assert.False(tecla.Handled)
        janela.txtNumeroCadastroCaixa.Text = "1"
        Assert.Equal("001", janela.txtNumeroCadastroCaixa.Text)
        ' Typed text is kept as three digits: "001" plus "2" is "0012", and only the last three,
        ' "012", remain; the next "3" gives "123".
        janela.txtNumeroCadastroCaixa.Text &= "2"
        Assert.Equal("012", janela.txtNumeroCadastroCaixa.Text)
        janela.txtNumeroCadastroCaixa.Text &= "3"
        Assert.Equal("123", janela.txtNumeroCadastroCaixa.Text)
        Fechar(janela)
    End Sub

    <Fact>
    Sub PerfilGravadoNoBancoENasConfiguracoes()
        ApontarParaServidor()
        Consultar("INSERT INTO tblDadosEmpresa (CodigoEmpresa, RasaoSocial, CnpjEmpresa, PerfilEstabelecimento) VALUES (1, @p0, @p1, @p2)", "Mercado Belsa", "1", "Bar,Restaurante")
        janela = Aberta()
        ' Selecting a profile saves it at once, both in tblDadosEmpresa and in Configuracoes, with
        ' no save click before Fechar.
        janela.cbxPerfilEstabelecimento.SelectedItem = "Mercado"
        Fechar(janela)
        Assert.Equal("Mercado", Consultar("SELECT PerfilEstabelecimento FROM tblDadosEmpresa").Rows(0)(0))
        Configuracoes.Reload()
        Assert.Equal("Mercado", Configuracoes.PerfilEstabelecimento)
    End Sub

    <Fact>
    Sub BackupGravaCopiaEAvisa()
        ApontarParaServidor()
        Dim pasta As String = PastaNova()
        Dim copia As String = PastaNova()
        Dim antigo As String = IO.Path.Combine(pasta, "antigo.BAK")
        IO.File.WriteAllText(antigo, "")
        ' Thirty days old, so the cleanup deletes it.
        IO.File.SetLastWriteTime(antigo, Now.AddDays(-30))
        ' Copied by an earlier backup and changed since.
        IO.File.WriteAllText(IO.Path.Combine(pasta, "anterior.BAK"), "novo")
        IO.File.WriteAllText(IO.Path.Combine(copia, "anterior.BAK"), "velho")
        Configuracoes.pastaBackup = pasta
        Configuracoes.PastaBackupCop = copia
        janela = Aberta()
        Assert.Equal({"Backup realizado com sucesso!"}, Mensagens(AddressOf janela.btnBackup.PerformClick))
        Fechar(janela)
        Assert.False(IO.File.Exists(antigo))
        Dim feito As String = IO.Path.GetFileName(IO.Directory.GetFiles(pasta, "COMERCIAL*").Single)
        ' This backup name carries 6 digits after the database name, fewer than the 14 in the main
        ' window's backups.
        Assert.Matches("^COMERCIAL\d{6}\.BAK$", feito)
        Assert.True(IO.File.Exists(IO.Path.Combine(copia, feito)))
        ' The new backup is copied to the copy folder, and the changed anterior.BAK overwrites the
        ' older copy there, so the copy holds "novo".
        Assert.Equal("novo", IO.File.ReadAllText(IO.Path.Combine(copia, "anterior.BAK")))
    End Sub

    <Fact>
    Sub SemPastaDeCopiaSoGravaEOErroEhMostrado()
        ApontarParaServidor()
        Dim pasta As String = PastaNova()
        Configuracoes.pastaBackup = pasta
        janela = Aberta()
        ' Without PastaBackupCop the backup is still written, as exactly one file in the backup
        ' folder.
        Assert.Equal({"Backup realizado com sucesso!"}, Mensagens(AddressOf janela.btnBackup.PerformClick))
        Assert.Single(IO.Directory.GetFiles(pasta))
        Configuracoes.pastaBackup = IO.Path.Combine(pasta, "nao-existe")
        ' A backup folder that does not exist produces one error message starting with this text.
        Assert.StartsWith("Não foi possivel realizar o backup, erro:", Mensagens(AddressOf janela.btnBackup.PerformClick).Single)
        Fechar(janela)
    End Sub

    <Fact>
    Sub SairFecha()
        NovasConfiguracoes()
        janela = Aberta()
        janela.Hide()
        Disparar(janela, "btnSair_Click", EventArgs.Empty)
        Assert.True(janela.IsDisposed)
    End Sub
End Class
