' Runs as a tray form that backs up one database to each folder in a saved list. It backs up a
' minute after start, then daily at a set clock time, and on demand. Connection values, the backup
' hour, the days to keep files and the folder list live in My.Settings, which btnGravar,
' btnIncluir and btnExcluir save from the form fields. Timer1_Tick and btnBackup_Click start
' FazerBackup on a background thread. For each folder, FazerBackup stores it in pastaBackup,
' apagarArquivo prunes old files there, and backupSql writes a new .BAK file. Workers report only
' through the TelaMensagem setting, which each tick copies into txtTela.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Public Class Backup

    ''' <summary>
    ''' con, Cmd and dr are form fields rather than locals, and both Button1_Click and backupSql
    ''' assign them.
    ''' </summary>
    Dim con As SqlConnection
    ''' <summary>
    ''' backupSql rebuilds this from My.Settings before each backup, so this first value, built when
    ''' the form is constructed, only matters until then.
    ''' </summary>
    Dim strCon As String = "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & "; 
    uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ";Pooling=true; Min Pool Size=0;Max Pool Size=100"
    Dim adpt As SqlDataAdapter
    Dim tabela As DataTable
    Dim Cmd As SqlCommand
    Dim dr As SqlDataReader

    Dim incluindo As Boolean
    Dim strCmdSalvar As String
    Dim strConTeste As String
    Dim LocalServidor As String
    Dim NomeBanco As String
    Dim UsuarioBanco As String
    Dim SenhaBanco As String
    Dim codigo As String
    Dim resultado As MsgBoxResult
    Dim logado As Boolean
    Dim lvwwCheia As Integer
    Dim strCmdAlterar As String
    Dim nomePc As String = System.Environment.MachineName
    ''' <summary>
    ''' Holds only the latest backup thread; each start replaces the reference, and earlier threads
    ''' keep running on their own.
    ''' </summary>
    Private trdBackup As Thread
    Public Sub Centralizar_Form()
        ' Centres the control inside the client area: with Width 800, border 4 and control 300,
        ' Left = (800 - 8 - 300) / 2 = 246.
        Centralizar.Left = (Me.Width - (SystemInformation.FrameBorderSize.Width * 2) - Centralizar.Width) / 2 'Centralizar na Horizontal.
        Centralizar.Visible = True
    End Sub

    ''' <summary>
    ''' The steps run in order inside one Try, so a failure in any of them silently skips the rest,
    ''' including filling the fields and hiding to the tray. The access values are decrypted before
    ''' the fields below are read from My.Settings.
    ''' </summary>
    Private Sub Backup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Centralizar_Form()
            BuscarConfiguracaoGeral.CarregarConfiguracoesTextBoxPDV()
            FormBancoDados.DescriptografarAcessobancoDados()

            CarregarDadosEmpresaAoIniciar()
            BuscarLocais()

            txtServidor.Text = My.Settings.Local_Servidor
            txtNomeBancoDados.Text = My.Settings.Nome_Banco
            txtUsuarioBanco.Text = My.Settings.Usuario_Banco
            txtSenhaBanco.Text = My.Settings.Senha_Banco
            txtHorabackup.Text = My.Settings.HoraBackup
            TextBox1.Text = My.Settings.PastasBackupSistema
            txtDiasparabackup.Text = My.Settings.diasBackup
            txtTela.Text = My.Settings.TelaMensagem
            ' ToUpper makes "s" and "S" both show Sim; any other value shows Não.
            If My.Settings.Usar_BancoDados_Diferentes.ToUpper = "S" Then
                lblusarBancoDados.Text = "Usar Banco de Dados Dierentes : Sim"
            Else
                lblusarBancoDados.Text = "Usar Banco de Dados Dierentes : Não"
            End If
            ' Hiding comes last, so the form starts in the tray only when every step above
            ' succeeded.
            MinimizarRelogio()


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Fills lblRasaoEmpresa with "name - CNPJ" for company 1. It returns False when no server is
    ''' set, no row is found or any error occurs, and True otherwise; Backup_Load ignores the
    ''' result.
    ''' </summary>
    Private Function CarregarDadosEmpresaAoIniciar()
        Dim codigo As Integer = 1

        Dim strCon As String = "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & ";uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco

        Dim strCmd As String = "SELECT top 1 RasaoSocial, CnpjEmpresa FROM tblDadosEmpresa  (NOLOCK) where CodigoEmpresa =" & "'" & codigo & "'"

        Dim conn As New SqlConnection(strCon)
        Dim cmdEmpresa As New SqlCommand(strCmd, conn)

        ' The server name's character count is checked after the objects are built but before
        ' Open, so an empty server never tries to connect.
        If My.Settings.Local_Servidor.Count > 0 Then

        Else : Return False
        End If
        Try
            conn.Open()
            Dim dr As SqlDataReader = cmdEmpresa.ExecuteReader
            'carregar atributos
            If dr.Read Then
                Dim razao As String = dr("RasaoSocial").ToString
                Dim cnpj As String = dr("CnpjEmpresa").ToString
                lblRasaoEmpresa.Text = razao & " - " & cnpj.ToUpper
                Return True
            ElseIf Not dr.HasRows Then
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally ' desconectar
            ' Disposing the connection also ends the open reader, so only the connection and
            ' command are disposed here.
            conn.Dispose()
            cmdEmpresa.Dispose()
        End Try
        Return True
    End Function
    Private Sub MinimizarRelogio()
        Try
            Me.Hide()
            ' The balloon is asked to show for 500 ms, telling the user the form went to the tray.
            NotifyIcon1.ShowBalloonTip(500)
            ShowInTaskbar = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds whatever GetServerList returns for workstations to the txtServidor drop-down; on any
    ''' error the list is left as it was.
    ''' </summary>
    Private Sub BuscarLocais()
        Try


            Dim servers As ArrayList
            Dim listaServidores As New ServerList

            servers = listaServidores.GetServerList(ServerList.SV_101_TYPES.SV_TYPE_WORKSTATION)
            txtServidor.Items.AddRange(servers.ToArray)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lists the user databases on the chosen server, signing in without a database name. It always
    ''' returns False, and callers read only the filled drop-down.
    ''' </summary>
    Private Function CarregarBancosEncontrados()

        Try
            ' The old database name is cleared because it belonged to the previous server.
            txtNomeBancoDados.Text = ""
            Dim local As String = ""
            Dim user As String = ""
            Dim senha As String = ""
            local = txtServidor.Text
            user = txtUsuarioBanco.Text
            senha = txtSenhaBanco.Text

            ' A blank user falls back to sa.
            If user = "" Then
                user = "sa"
            End If
            If senha = "" Then
                senha = "<senha_padrao>"
            End If

            Try
                txtNomeBancoDados.Items.Clear()
                Dim connPesquisa As SqlConnection = _
                        New SqlConnection("server = " & local & "; uid = " & user & "; pwd = " & senha & "")


                connPesquisa.Open()
                Dim cmdPesquisa As SqlCommand
                Dim readerPesquisa As SqlDataReader


                cmdPesquisa = New SqlCommand("select name from master..sysdatabases
            where not name in ('master','tempdb','model','msdb','ReportServer','ReportServerTempDB')", connPesquisa)

                readerPesquisa = cmdPesquisa.ExecuteReader

                Do While readerPesquisa.Read
                    Dim name As String = readerPesquisa("name")
                    ' This second filter covers only four names, which the query has already
                    ' excluded.
                    If (name = "master" Or name = "tempdb" Or name = "model" Or name = "msdb") Then
                    Else
                        txtNomeBancoDados.Items.Add(name)
                    End If
                Loop

                connPesquisa.Close()

            Catch ex As Exception
                ' The message also goes to TelaMensagem because Timer1_Tick overwrites txtTela
                ' from that setting on every tick; without that it would vanish within a tick.
                txtTela.Text = "Não foi encontrado o Sql no local: " & txtServidor.Text & " ou o ususario e senha do sql não estão corretas!"
                My.Settings.TelaMensagem = txtTela.Text
                My.Settings.Save()
            End Try


        Catch ex As Exception
        End Try

        Return False
    End Function
    ''' <summary>
    ''' The chosen folder only goes into txtPastaSalvar; it joins the list when btnIncluir is
    ''' clicked.
    ''' </summary>
    Sub ChooseFolder()
        Try
            If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtPastaSalvar.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ChooseFolder()
        btnIncluir.Focus()
    End Sub

    Private Sub FolderBrowserDialog1_HelpRequest(sender As Object, e As EventArgs) Handles FolderBrowserDialog1.HelpRequest

    End Sub

    ''' <summary>
    ''' Tests the values typed in the form, not the saved settings. A success message appears only
    ''' when sys.databases returns the name, so a missing database gives no message at all.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            LocalServidor = txtServidor.Text
            NomeBanco = txtNomeBancoDados.Text
            UsuarioBanco = txtUsuarioBanco.Text
            SenhaBanco = txtSenhaBanco.Text

            strConTeste = "server = " & LocalServidor & ";database = " & NomeBanco & "; uid = " & UsuarioBanco & "; pwd = " & SenhaBanco & ""

            codigo = 0
            Dim strCmd As String = "SELECT name FROM sys.databases WHERE name = @nome"

            con = New SqlConnection(strConTeste)
            Cmd = New SqlCommand(strCmd, con)
            Cmd.Parameters.AddWithValue("@nome", NomeBanco)
            Try
                con.Open()
                dr = Cmd.ExecuteReader

                If dr.Read Then
                    If dr("name") IsNot DBNull.Value Then
                        Dim nomeEncontrado As String
                        nomeEncontrado = dr("name").ToString
                        If nomeEncontrado = "" Then
                        Else
                            MsgBox("Conexão Com Banco " & nomeEncontrado & " realizada com sucesso!")
                        End If
                    End If
                End If

            Catch ex As Exception
                ' ex.ToString shows the full exception with its stack, not only the message.
                MsgBox("Não foi possivel conectar ao banco de dados, erro: " & vbNewLine & ex.ToString, MsgBoxStyle.Information, "Erro ao Conectar")
            Finally ' desconectar
                con.Dispose()
            End Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The settings are assigned one by one before Save. An exception partway leaves the earlier
    ''' values changed in memory but unsaved until some later Save, such as the ones FazerBackup
    ''' makes.
    ''' </summary>
    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Try
            My.Settings.Local_Servidor = txtServidor.Text
            My.Settings.Nome_Banco = txtNomeBancoDados.Text
            My.Settings.Usuario_Banco = txtUsuarioBanco.Text
            My.Settings.Senha_Banco = txtSenhaBanco.Text
            My.Settings.HoraBackup = txtHorabackup.Text
            My.Settings.diasBackup = txtDiasparabackup.Text
            My.Settings.Save()
            MsgBox("Gravado com Sucesso!")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Choosing another server reloads the database list for it.
    ''' </summary>
    Private Sub txtServidor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtServidor.SelectedIndexChanged
        CarregarBancosEncontrados()
    End Sub

    Private Sub btnIncluir_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click
        Try
            Try
                ' Folders are stored in one setting joined by vbNewLine. The first entry has no
                ' leading separator, which FazerBackup relies on.
                If My.Settings.PastasBackupSistema = "" Then
                    My.Settings.PastasBackupSistema = txtPastaSalvar.Text
                Else : My.Settings.PastasBackupSistema = My.Settings.PastasBackupSistema & vbNewLine & txtPastaSalvar.Text
                End If
                My.Settings.Save()
                TextBox1.Text = My.Settings.PastasBackupSistema
                txtPastaSalvar.Text = ""
            Catch ex As Exception
            End Try

        Finally
            ' Focus moves to btnBackup whether or not the folder was saved.
            btnBackup.Focus()

        End Try
    End Sub

    ''' <summary>
    ''' Copies the folder list to a text file and reads it back one line at a time, running prune
    ''' and backup for each folder in turn. It always returns False, and the thread that runs it
    ''' ignores the result.
    ''' </summary>
    Function FazerBackup()
        Try

            ' The writer replaces the whole file. If C:\Hermes_\exeBackup does not exist, the
            ' exception lands in the Catch below and its message is saved for the screen.
            Dim sw As New StreamWriter("C:\Hermes_\exeBackup\Backup.txt")
            sw.WriteLine(My.Settings.PastasBackupSistema)
            sw.Close()

            If File.Exists("C:\Hermes_\exeBackup\Backup.txt") Then
                Dim file As New StreamReader("C:\Hermes_\exeBackup\Backup.txt")
                Dim str As String
                str = file.ReadLine()
                ' In VB a string equals Nothing when it is empty, so the loop stops at the end of
                ' the file and also at the first empty line.
                While str <> Nothing
                    ' apagarArquivo and backupSql take the current folder only from this setting,
                    ' so it must be set before either runs.
                    My.Settings.pastaBackup = str
                    My.Settings.Save()

                    ' Pruning runs before the new backup, so the fresh .BAK can't be deleted in
                    ' the same pass. It removes every old file in the folder, not only .BAK files.
                    apagarArquivo()

                    ' The message changes only when the backup succeeds; a failed folder leaves
                    ' the previous message in place.
                    If backupSql() Then
                        Dim mensagem As String = "Ultimo Backup realizado dia " & Now.ToString("dd/MM/yyyy") & " Horario " & Now.ToString("HH:mm:ss") & "."
                        My.Settings.TelaMensagem = mensagem
                        My.Settings.Save()
                    End If

                    str = file.ReadLine()
                End While
                file.Close()

            End If
        Catch ex As Exception
            ' Shown by Timer1_Tick, as the message of a backup that ran.
            My.Settings.TelaMensagem = "Não foi possivel realizar o backup, erro: " & ex.Message
            My.Settings.Save()
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Returns True only when the BACKUP command completes; any connect or execute error gives
    ''' False.
    ''' </summary>
    Function backupSql()
        Try
            Dim dataScript As String = Now.ToString("yyyyMMddHHmmss")
            Dim banco As String = My.Settings.Nome_Banco

            ' BACKUP DATABASE accepts variables for both the database name and the disk path, so
            ' neither is pasted into the command text.
            strCmdAlterar = "backup database @banco TO DISK = @disco"


            ' strCon is built again from My.Settings, so connection values saved with Gravar, or
            ' read from the access file at start, reach the next backup.
            strCon = "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ";Pooling=true; Min Pool Size=0;Max Pool Size=100"
            con = New SqlConnection(strCon)
            Cmd = New SqlCommand(strCmdAlterar, con)
            Cmd.Parameters.AddWithValue("@banco", banco)
            ' The name is the folder, then the name of the database backed up, then a 14-digit
            ' timestamp with the year first, then .BAK. Names for the same database therefore sort
            ' by creation time.
            Cmd.Parameters.AddWithValue("@disco", My.Settings.pastaBackup & "\" & banco & dataScript & ".BAK")
            ' 9000 seconds is 2 h 30 min, far above the 30-second default, so a long backup isn't
            ' cut off.
            Cmd.CommandTimeout = 9000
            Try
                con.Open()
                Cmd.ExecuteNonQuery()

                Return True
            Catch ex As Exception
                Return False
            Finally
                con.Dispose()
            End Try
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Deletes top-level files in pastaBackup whose last write is more than diasBackup whole days
    ''' ago. It always returns True, even when the folder is missing and GetFiles throws.
    ''' </summary>
    Function apagarArquivo()
        Try
            Dim diretorio As New System.IO.DirectoryInfo(My.Settings.pastaBackup)

            Dim varArquivos() As System.IO.FileInfo
            Dim varArquivo As System.IO.FileInfo

            varArquivos = diretorio.GetFiles()

            For Each varArquivo In varArquivos
                Console.WriteLine(varArquivo.Name)
                Dim varNumeroDias As TimeSpan
                varNumeroDias = DateTime.Now.Subtract(varArquivo.LastWriteTime)
                Console.WriteLine(varNumeroDias.Days)
                ' Days truncates: with diasBackup 7, a file 7 days 23 h old gives 7 and is kept,
                ' while one 8 days old is deleted.
                If varNumeroDias.Days > My.Settings.diasBackup Then
                    varArquivo.Delete()
                End If
            Next
        Catch ex As Exception
        End Try
        Return True

    End Function
    ''' <summary>
    ''' Empty until the first tick, then the HH:mm of the first backup, then "Feito".
    ''' </summary>
    Dim primeiroBackup As String = ""
    ''' <summary>
    ''' Both schedules compare against the displayed second, so a backup starts only when a tick
    ''' falls inside that HH:mm:00 second.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            lblHora.Text = Now.ToString("HH:mm:ss")
            ' This is set once, on the first tick. For example, a start at 14:32:17 gives "14:33",
            ' so the first backup runs at 14:33:00, and the daily one runs at the configured time
            ' after that. Once run, "Feito" never matches the clock again.
            If primeiroBackup = "" Then
                primeiroBackup = Now.AddMinutes(1).ToString("HH:mm")
            End If
            If primeiroBackup & ":00" = lblHora.Text Then
                primeiroBackup = "Feito"
                trdBackup = New Threading.Thread(AddressOf FazerBackup)
                trdBackup.IsBackground = True
                trdBackup.Start()
            End If
            ' Reads the form field, not the saved HoraBackup, so an unsaved edit such as "23:30"
            ' still matches 23:30:00. A value not in HH:mm form never matches.
            If txtHorabackup.Text & ":00" = lblHora.Text Then
                trdBackup = New Threading.Thread(AddressOf FazerBackup)
                trdBackup.IsBackground = True
                trdBackup.Start()
            End If


            ' Worker threads write only the setting, never the control, so txtTela is updated here
            ' on the UI thread.
            txtTela.Text = My.Settings.TelaMensagem
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts the same backup as the timer, at once, without waiting for any earlier run to finish.
    ''' </summary>
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Try
            trdBackup = New Threading.Thread(AddressOf FazerBackup)
            trdBackup.IsBackground = True
            trdBackup.Start()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Brings the form back from the tray that MinimizarRelogio hid it into.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Try
            Me.Show()
            ShowInTaskbar = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Flips Configuracao between enabled and disabled, locking or unlocking the controls it holds.
    ''' </summary>
    Private Sub btnConfigurar_Click(sender As Object, e As EventArgs) Handles btnConfigurar.Click
        Try
            If Configuracao.Enabled = True Then
                Configuracao.Enabled = False
            Else
                Configuracao.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Dispose()
    End Sub

    Private Sub btnMinimizar_Click(sender As Object, e As EventArgs) Handles btnMinimizar.Click
        MinimizarRelogio()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    ''' <summary>
    ''' A key is marked handled unless strAllow contains it, so only keys in that list reach the
    ''' box; TextBox1 is filled from PastasBackupSistema by code.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim strAllow As String = ""
        If strAllow.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    Private Sub txtTela_TextChanged(sender As Object, e As EventArgs) Handles txtTela.TextChanged

    End Sub

    Private Sub txtTela_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTela.KeyPress
        Dim strAllow As String = ""
        If strAllow.IndexOf(e.KeyChar) = -1 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' An empty txtPastaSalvar clears the whole folder list; otherwise only matching lines are
    ''' dropped.
    ''' </summary>
    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Try
            Try
                If txtPastaSalvar.Text = "" Then
                    My.Settings.PastasBackupSistema = ""
                Else
                    ' Each line is one folder: only the lines equal to the path are removed, with
                    ' their newlines, so a lone entry goes too and longer paths stay whole.
                    My.Settings.PastasBackupSistema = Join(Array.FindAll(Split(My.Settings.PastasBackupSistema, vbNewLine), Function(pasta) pasta <> txtPastaSalvar.Text), vbNewLine)


                End If
                My.Settings.Save()
                TextBox1.Text = My.Settings.PastasBackupSistema
                txtPastaSalvar.Text = ""
            Catch ex As Exception
            End Try

        Finally
            btnBackup.Focus()

        End Try
    End Sub
End Class
