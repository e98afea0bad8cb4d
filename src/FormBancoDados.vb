' Tests a SQL Server login typed into the form and stores it encrypted in a text file that
' DescriptografarAcessobancoDados later reads back into the application settings. The test builds
' its connection string from the four text boxes and looks up the typed database name in
' sys.databases. Saving writes server, database, user and password to the file, one per line in
' that order, and reading maps the lines back to settings in the same order. The file path is set
' only when the Usar_BancoDados_Diferentes setting is "S", in any letter case.
' SalvarConfiguracaoSat instead connects with the saved settings.
Imports System.Data.SqlClient


Public Class FormBancoDados
    Dim con As SqlConnection
    Dim strCon As String = "server = " + LocalServidor + ";database = " + NomeBanco + "; uid = " + UsuarioBanco + "; pwd = " + SenhaBanco
    Dim adpt As SqlDataAdapter
    Dim tabela As DataTable
    Dim Cmd As SqlCommand
    Dim dr As SqlDataReader


    'CRITERIOS DE PESQUISA E ORDENAÇÃO
    Dim incluindo As Boolean
    Dim strCmdSalvar As String
    Dim strConTeste As String

    Dim LocalServidor As String
    Dim NomeBanco As String
    Dim UsuarioBanco As String
    Dim SenhaBanco As String
    Dim codigo As String
    Dim resultado As MsgBoxResult

    Dim permitirEditar As String = ""
    'FIM DOS CRITERIOS DE ORDENAÇÃO E RELATORIOS

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Dispose closes and releases this form.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' A success message appears only when the login works and the typed database exists; a valid
    ''' login naming a missing database shows nothing at all.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        LocalServidor = txbLocalServidor.Text
        NomeBanco = txbNomeBancoDados.Text
        UsuarioBanco = txbUsuarioBancoDados.Text
        SenhaBanco = txbSenhaBancoDados.Text

        strConTeste = "server = " + LocalServidor + ";database = " + NomeBanco + "; uid = " + UsuarioBanco + "; pwd = " + SenhaBanco

        codigo = 0
        Dim strCmdConsulta As String =
            "SELECT name FROM sys.databases WHERE name = @name"
        con = New SqlConnection(strConTeste)
        Cmd = New SqlCommand(strCmdConsulta, con)
        Cmd.Parameters.AddWithValue("@name", NomeBanco)
        Try
            con.Open()
            dr = Cmd.ExecuteReader

            ' An unknown name returns no row, so no message is shown even though the connection
            ' opened.
            If dr.Read Then
                If Not dr.Item("name") Is DBNull.Value Then
                    Dim nomeEncontrado = dr.Item("name").ToString
                    If nomeEncontrado = "" Then

                    Else
                        MsgBox("Conexão Com Banco " & nomeEncontrado & " realizada com sucesso!")
                    End If
                End If
            End If

        Catch excecao As Exception
            ' Login failures, unreachable servers and query errors from Open or ExecuteReader all
            ' land here.
            MsgBox("Não foi possivel conectar ao banco de dados, erro: " + vbNewLine + excecao.ToString, MsgBoxStyle.Information, "Erro ao Conectar")
        Finally
            ' Runs on both paths, so the connection never outlives the click.
            con.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The line order here (server, database, user, password) is the order
    ''' DescriptografarAcessobancoDados assigns back to settings. StreamWriter(path) replaces any
    ''' existing file rather than appending.
    ''' </summary>
    Private Sub RegistrarAcessoAoBanco()
        Dim ArquivoSalvarNomeHostERetaguardaDados As String
        If My.Settings.Usar_BancoDados_Diferentes.ToUpper = "S" Then
            ArquivoSalvarNomeHostERetaguardaDados = "C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt"
        Else
            ArquivoSalvarNomeHostERetaguardaDados = ""
        End If

        ' With an empty path the StreamWriter constructor throws ArgumentException, and the
        ' handler in btnGravar_Click shows it.
        Dim writer As New IO.StreamWriter(ArquivoSalvarNomeHostERetaguardaDados)
        writer.WriteLine(CriptografiaDoSistema.CriptografarArquivo(txbLocalServidor.Text))
        writer.WriteLine(CriptografiaDoSistema.CriptografarArquivo(txbNomeBancoDados.Text))
        writer.WriteLine(CriptografiaDoSistema.CriptografarArquivo(txbUsuarioBancoDados.Text))
        writer.WriteLine(CriptografiaDoSistema.CriptografarArquivo(txbSenhaBancoDados.Text))
        writer.Close()

    End Sub

    ''' <summary>
    ''' Has no declared return type, so it returns a boxed Boolean. A missing file, or the empty
    ''' path, gives False because File.Exists returns False. Any line past the fourth is counted but
    ''' ignored. For example, a two-line file sets only Local_Servidor and Nome_Banco and returns
    ''' True.
    ''' </summary>
    Public Function DescriptografarAcessobancoDados()
        Dim Linha As String
        Dim AcessoBancoDadosSistema As String

        If My.Settings.Usar_BancoDados_Diferentes.ToUpper = "S" Then
            AcessoBancoDadosSistema = "C:\Taltedex_\Banco\AcessoBancoDadosSistema.txt"
        Else
            AcessoBancoDadosSistema = ""
        End If

        If System.IO.File.Exists(AcessoBancoDadosSistema) = True Then

            Dim reader As New IO.StreamReader(AcessoBancoDadosSistema)
            Linha = reader.ReadLine()
            Dim NumeroLinha As Integer = 0
            ' VB compares a string with Nothing as if it were empty, so reading also stops at the
            ' first blank line, not just at the end of the file.
            While Linha <> Nothing

                NumeroLinha += 1
                Dim ValorDescriptografadoSelecionado As String
                ValorDescriptografadoSelecionado = ""
                If Linha = "" Then

                Else
                    ValorDescriptografadoSelecionado = CriptografiaDoSistema.Descriptografar(Linha)
                End If

                If NumeroLinha = 1 Then
                    My.Settings.Local_Servidor = ValorDescriptografadoSelecionado
                End If

                If NumeroLinha = 2 Then
                    My.Settings.Nome_Banco = ValorDescriptografadoSelecionado
                End If

                If NumeroLinha = 3 Then
                    My.Settings.Usuario_Banco = ValorDescriptografadoSelecionado
                End If

                If NumeroLinha = 4 Then
                    My.Settings.Senha_Banco = ValorDescriptografadoSelecionado
                End If

                Linha = reader.ReadLine()

            End While

            ' Settings are saved even when the file had no lines.
            My.Settings.Save()
            reader.Close()

            If NumeroLinha > 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Settings are saved before the file is written. A write failure skips the label, but the
    ''' earlier save has already run.
    ''' </summary>
    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click

        ' A failure shows its error in a message. The only sign of success is lblInforme
        ' becoming visible.
        Try
            My.Settings.Save()
            RegistrarAcessoAoBanco()

            Try
                My.Settings.Save()
            Catch ex As Exception

            End Try
            lblInforme.Visible = True
            lblInforme.Text = "Novo banco Gravado com sucesso! Click Reiniciar."

        Catch ex As Exception
            MsgBox("Não foi possivel gravar o acesso ao banco de dados, erro: " + vbNewLine + ex.ToString, MsgBoxStyle.Information, "Erro ao Gravar")
        End Try

    End Sub

    ''' <summary>
    ''' Upserts one tblConfiguracaoSat row keyed by Descricao. The batch counts matching rows and
    ''' inserts with idUnica '0', NomePc 'AppSat' and the current time when there are none.
    ''' Otherwise it updates Definicao on every matching row and leaves Obs unchanged.
    ''' </summary>
    Private Function SalvarConfiguracaoSat(Nomeconfiguracao, Definicao, Obs)

        Dim teste_local As String = "server = " + My.Settings.Local_Servidor + ";database = " + My.Settings.Nome_Banco + ";
        uid = " + My.Settings.Usuario_Banco + "; pwd = " + My.Settings.Senha_Banco
        Dim CmdSalvar As String =
            "
declare @Contem as int;

set @Contem = (select COUNT(*) from tblConfiguracaoSat where Descricao in (@Nomeconfiguracao) )

select @Contem 

if @Contem = 0
insert into tblConfiguracaoSat (a.Descricao, a.Definicao, a.Obs, a.idUnica, a.NomePc, a.DataHoraAtualizacao)
values 
(@Nomeconfiguracao, @Definicao, @Obs, '0', 'AppSat', GETDATE())

else

update tblConfiguracaoSat set  Definicao = @Definicao where Descricao = @Nomeconfiguracao"

        con = New SqlConnection(teste_local)
        Cmd = New SqlCommand(CmdSalvar, con)
        ' Appending "" turns a Nothing argument into an empty string, so AddWithValue always
        ' receives a String.
        Cmd.Parameters.AddWithValue("@Nomeconfiguracao", Nomeconfiguracao & "")
        Cmd.Parameters.AddWithValue("@Definicao", Definicao & "")
        Cmd.Parameters.AddWithValue("@Obs", Obs & "")
        Try
            con.Open()
            Cmd.ExecuteNonQuery()
        Catch excecao As Exception
            MsgBox("Não foi possivel conectar ao banco de dados para salvar Configuracao do Sat, erro 01:" + vbNewLine + excecao.ToString, MsgBoxStyle.Information, "Erro ao Conectar")
            ' Finally still disposes the connection before this False is returned.
            Return False
        Finally
            con.Dispose()
        End Try

        Return True

    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    Private Sub btnReiniciar_Click(sender As Object, e As EventArgs) Handles btnReiniciar.Click
        ' Application.Restart closes this instance and starts a new one.
        Application.Restart()
    End Sub

    Private Sub btnSairSistema_Click(sender As Object, e As EventArgs) Handles btnSairSistema.Click
        ' Application.Exit closes all forms and ends the message loop without restarting.
        Application.Exit()
    End Sub

    Private Sub formBancoDados_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown


    End Sub




    Private Sub FormBancoDados_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
