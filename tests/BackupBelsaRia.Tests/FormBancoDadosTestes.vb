' FormBancoDados, database access.
Public Class FormBancoDadosTestes
    ''' <summary>
    ''' A fixed Windows path for the access file; the tests delete it before and after use so that
    ''' no run sees a file left by another.
    ''' </summary>
    Const ArquivoAcesso As String = "C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt"

    <Fact>
    Sub TestarConectaOuMostraOErro()
        ApontarParaServidor()
        Dim janela As New FormBancoDados
        janela.Show()
        janela.txbLocalServidor.Text = "127.0.0.1," & Porta
        janela.txbNomeBancoDados.Text = "COMERCIAL"
        janela.txbUsuarioBancoDados.Text = "sa"
        janela.txbSenhaBancoDados.Text = Senha
        ' Button1 tests the connection using the four text boxes.
        Assert.Equal({"Conexão Com Banco COMERCIAL realizada com sucesso!"}, Mensagens(AddressOf janela.Button1.PerformClick))
        janela.txbSenhaBancoDados.Text = "errada"
        Assert.Contains("Login failed for user 'sa'.", Mensagens(AddressOf janela.Button1.PerformClick).Single)
        Fechar(janela)
    End Sub

    <Fact>
    Sub GravarCifradoELerDeVolta()
        NovasConfiguracoes()
        IO.File.Delete(ArquivoAcesso)
        Dim janela As New FormBancoDados
        janela.Show()
        janela.txbLocalServidor.Text = "servidor2"
        janela.txbNomeBancoDados.Text = "BANCO2"
        janela.txbUsuarioBancoDados.Text = "usuario2"
        janela.txbSenhaBancoDados.Text = "senha2"
        ' Without Usar_BancoDados_Diferentes "S" there is no access file to write or read.
        Mensagens(AddressOf janela.btnGravar.PerformClick)
        Assert.False(janela.lblInforme.Visible)
        ' Reading back returns False when there is no access file.
        Assert.False(janela.DescriptografarAcessobancoDados())
        Configuracoes.Usar_BancoDados_Diferentes = "S"
        janela.btnGravar.PerformClick()
        Assert.Equal("Novo banco Gravado com sucesso! Click Reiniciar.", janela.lblInforme.Text)
        ' The password must not appear as plain text in the saved file.
        Assert.DoesNotContain("senha2", IO.File.ReadAllText(ArquivoAcesso))
        Assert.True(janela.DescriptografarAcessobancoDados())
        Fechar(janela)
        IO.File.Delete(ArquivoAcesso)
        ' These values are checked after the file is deleted, so reading it back must already have
        ' loaded all four into Configuracoes.
        Assert.Equal({"servidor2", "BANCO2", "usuario2", "senha2"},
                     {Configuracoes.Local_Servidor, Configuracoes.Nome_Banco, Configuracoes.Usuario_Banco, Configuracoes.Senha_Banco})
    End Sub

    <Fact>
    Sub CancelarESairFecham()
        ' Both the cancel and the exit handler close the window; each window is hidden first, as
        ' the main window test does.
        For Each manipulador As String In {"Button2_Click", "Button3_Click"}
            Dim janela As New FormBancoDados
            janela.Show()
            janela.Hide()
            Disparar(janela, manipulador, EventArgs.Empty)
            Assert.True(janela.IsDisposed)
        Next
    End Sub
End Class
