' Lets an operator browse and edit rows of tblConfiguracaoGeral, register this computer's terminal
' number in tblCadastroCaixa, choose the establishment profile, and run a SQL Server backup with
' pruning and an optional second copy. Each database method builds a fresh SqlConnection from
' strCon into the shared con field and a SqlCommand into Cmd, so these fields only ever hold the
' latest call's objects. Editing follows a fixed path: iniciarConfiguracao clears lstConfiguracao,
' lista fills it, preecherCampoEditar loads the chosen row into the text boxes, and
' AlterarConfiguracao writes the definition back. Backup runs apagarArquivo, backupSql,
' apagarArquivoPastaCop and copiarBackup in that order. The terminal number and the profile
' persist in My.Settings, which is saved after the matching database write.
Imports System.Data.SqlClient
Imports System.IO.File
Imports Microsoft.Win32
Imports System.IO
Imports System.Data.OleDb
Imports System.Threading


Public Class Form1
    Dim horadispertar As String
    Dim mesdispertar As String
    Dim HoraAtual As String
    Dim trd, trd2, trd3, trd4 As System.Threading.Thread
    Dim logado As Boolean
    ''' <summary>
    ''' All connection options come from My.Settings. The pool of 5 to 250 connections and the
    ''' 30-second connect timeout apply to every connection built from strCon. lista builds its own
    ''' connection strings without these options, so those connections use the driver defaults.
    ''' </summary>
    Dim strCon As String = "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & "; 
    uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & "
    ; Min Pool Size=5;Max Pool Size=250; Connect Timeout=30"
    ''' <summary>
    ''' Each database method replaces this with a new SqlConnection, so this instance is only the
    ''' starting value.
    ''' </summary>
    Dim con As New SqlConnection(strCon)

    Dim Cmd As SqlCommand
    Dim dr As SqlDataReader

    Dim resultado As MsgBoxResult
    Dim lvwwCheia As Integer

    ''' <summary>
    ''' Shared SQL text fields. Each method assigns its own statement just before building Cmd, so
    ''' no value carries over between calls.
    ''' </summary>
    Dim strCmdSalvar, strCmdAlterar As String

    ''' <summary>
    ''' The machine name is shown in txtNomePc on load and serves as the NumeroPcTerminal key in
    ''' tblCadastroCaixa.
    ''' </summary>
    Dim nomePc As String = Environment.MachineName


    Public Sub msgRetornoBackup()
        MsgBox("Backup realizado com sucesso!")
    End Sub

    ''' <summary>
    ''' Old files are pruned before the new backup is written. The copy step runs only after
    ''' backupSql succeeds and only when PastaBackupCop is set, because apagarArquivoPastaCop
    ''' returns True. The result is False on every path, so success is reported only through
    ''' msgRetornoBackup.
    ''' </summary>
    Public Function Backup()

        apagarArquivo()

        If backupSql() = True Then
            If apagarArquivoPastaCop() = True Then

                If My.Settings.PastaBackupCop <> "" Then
                    copiarBackup()
                End If


            End If

        End If

        Return False
    End Function





    Public Function apagarArquivo()

        ' Any exception, such as a missing folder or a locked file, ends the loop at that file
        ' without a message, and the method still returns True.
        Try

            Dim minhaPasta As New System.IO.DirectoryInfo(My.Settings.pastaBackup)

            Dim meusArquivos() As System.IO.FileInfo
            meusArquivos = minhaPasta.GetFiles

            For Each sArquivo As System.IO.FileInfo In meusArquivos

                'EXIBE NA CONSOLE, APENAS PARA FIS DE TESTE E COMPROVAÇÃO
                System.Console.WriteLine(sArquivo.Name)

                Dim t As TimeSpan = DateTime.Now.Subtract(sArquivo.LastWriteTime)

                System.Console.WriteLine(t.Days)

                ' Age is counted in whole days. With diasBackup 7, a file last written 8 days 3
                ' hours ago gives Days 8 and is deleted, while one written 7 days 23 hours ago
                ' gives 7 and is kept. Every file in the folder is checked, whatever its
                ' extension.
                If t.Days > My.Settings.diasBackup Then
                    sArquivo.Delete()
                End If
            Next

        Catch x As Exception

        End Try

        Return True
    End Function

    Public Function apagarArquivoPastaCop()

        ' An empty or missing copy folder leaves nothing to prune, as in apagarArquivo.
        Try
            Dim minhaPastaCop As New System.IO.DirectoryInfo(My.Settings.PastaBackupCop)
            Dim meusArquivosCop() As System.IO.FileInfo
            meusArquivosCop = minhaPastaCop.GetFiles

            For Each sArquivo As System.IO.FileInfo In meusArquivosCop

                'EXIBE NA CONSOLE, APENAS PARA FINS DE TESTE E COMPROVAÇÃO
                System.Console.WriteLine(sArquivo.Name)

                Dim t As TimeSpan = DateTime.Now.Subtract(sArquivo.LastWriteTime)

                System.Console.WriteLine(t.Days)

                ' Uses the same whole-day rule and the same diasBackup as apagarArquivo, so both
                ' folders keep the same age window.
                If t.Days > My.Settings.diasBackup Then
                    sArquivo.Delete()
                End If
            Next
        Catch x As Exception

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Copies every file left in pastaBackup, not only the newest backup, and overwrites same-named
    ''' files. The first failing copy ends the loop silently, and True is still returned.
    ''' </summary>
    Public Function copiarBackup() 'Copia Backup Para outro drive

        Try

            Dim LocalBackup() As String

            Dim PastaOrigem As String = My.Settings.pastaBackup

            LocalBackup = Directory.GetFiles(PastaOrigem) 'Diretorio local do Backup
            For i As Integer = 0 To LocalBackup.Length - 1
                LocalBackup(i) = LocalBackup(i).Replace(PastaOrigem, "")
            Next

            For d As Integer = 0 To LocalBackup.Length - 1
                ' GetFiles returns full paths, and the loop above cut PastaOrigem out of them.
                ' With pastaBackup "C:\Bkp", the file "C:\Bkp\COMERCIAL140509.BAK" becomes
                ' "\COMERCIAL140509.BAK" and is copied to PastaBackupCop & "\COMERCIAL140509.BAK".
                ' PastaBackupCop must therefore end in a backslash exactly when pastaBackup does.
                ' A name already in the copy folder is overwritten with the current file.
                File.Copy(My.Settings.pastaBackup + LocalBackup(d), My.Settings.PastaBackupCop + LocalBackup(d), True)
            Next
        Catch ex As Exception

        End Try
        Return True

    End Function

    Public Function backupSql()
        Dim hora As String
        hora = Now().ToString("HHmmss")

        Dim Nome_Banco As String = My.Settings.Nome_Banco
        ' The file name carries only the time of day, so a backup at 14:05:09 goes to pastaBackup
        ' & "\COMERCIAL140509.BAK". BACKUP DATABASE resolves this path on the SQL Server machine,
        ' while apagarArquivo and copiarBackup read pastaBackup on this computer.
        strCmdAlterar = "backup database " & Nome_Banco & " TO DISK = '" & My.Settings.pastaBackup & "\COMERCIAL" & hora & ".BAK'"

        con = New SqlClient.SqlConnection(strCon)
        Cmd = New SqlClient.SqlCommand(strCmdAlterar, con)
        Try
            con.Open()  ' tenta abrir o cdn
            ' 9000 seconds is 2.5 hours, as in Backup, so a large database is not cut off after
            ' the default 30 seconds.
            Cmd.CommandTimeout = 9000
            Cmd.ExecuteNonQuery()


            ' The success message appears here, inside backupSql, before Backup goes on to pruning
            ' and copying.
            msgRetornoBackup()
            Return True
        Catch ex As Exception
            MsgBox("Não foi possivel realizar o backup, erro:" & vbCrLf & ex.ToString, MsgBoxStyle.Information, "Erro no Backup")
            ' Returning False makes Backup skip the pruning and copying of the second folder.
            Return False
        Finally
            con.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Setting txtNumeroCadastroCaixa.Text raises TextChanged, so Moeda reformats the stored number
    ''' as it is shown.
    ''' </summary>
    Private Sub formConfiguracaoSistema_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtNomePc.Text = nomePc

        txtNumeroCadastroCaixa.Text = My.Settings.NumCadCaixa
        cbxPerfilEstabelecimento.Text = My.Settings.PerfilEstabelecimento

        ' When NumCadCaixa is empty both checks below are true, so two messages appear one after
        ' the other.
        If My.Settings.NumCadCaixa = "" Then
            MsgBox("Não foi Cadastrado o numero do caixa. or favor cadastre o numero do caixa com 3 digito.")
        End If

        If My.Settings.NumCadCaixa = "" Then
            MsgBox("por favor cadastre o numero do caixa!")
        End If

    End Sub

    Public Function reiniciarCampos()
        txtDefinicao.Text = ""
        txtDescricao.Text = ""
        txtObs.Text = ""

        Return True
    End Function

    Public Function reiniciarTotasConfiguracoes()
        ' Application.Restart closes the program and starts it again, so the form and My.Settings
        ' are loaded afresh.
        Application.Restart()
        Return True
    End Function

    Public Function botaoLimpar()
        ' Clears the list and the three edit fields but leaves the search box as it is.
        lstConfiguracao.Items.Clear()
        Call reiniciarCampos()
        Return True
    End Function

    Private Function AlterarConfiguracao() As Boolean

        ' An empty description skips the update and returns False, so btnGravar shows no
        ' success message.
        If Not txtDescricao.Text = "" Then

            ' The row is matched on its description text, not its id, so every row sharing that
            ' description gets the same Definicao. Obs is not written. Because txtDescricao
            ' discards typed keys, its value is normally filled by preecherCampoEditar.
            strCmdAlterar = "UPDATE tblConfiguracaoGeral  SET Definicao = @Definicao WHERE descricao = @Descricao"

            con = New SqlClient.SqlConnection(strCon)

            Cmd = New SqlClient.SqlCommand(strCmdAlterar, con)
            Cmd.Parameters.AddWithValue("@Definicao", txtDefinicao.Text)
            Cmd.Parameters.AddWithValue("@Descricao", txtDescricao.Text)

            Try
                con.Open()  ' tenta abrir o cdn

                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Não foi possivel conectar ao banco de dados para salvar alteração, erro 01:" & vbCrLf & ex.ToString,
                MsgBoxStyle.Information, "Erro ao Conectar")
                Return False
            Finally
                con.Dispose()
            End Try

        Else
            Return False
        End If

        Return True

    End Function

    Public Function iniciarConfiguracao()
        ' The clear must come first: lista adds rows and then addresses them by an index counted
        ' from zero, which lines up only on an empty list.
        lstConfiguracao.Items.Clear()
        Call lista()
        ' When rows were loaded, focus moves from the list, where lista left it, back to the
        ' search box.
        If lstConfiguracao.Items.Count > 0 Then

            txbPesquisar.Focus()
        End If

        Return True

    End Function

    Private Function lista()

        ' There are three cases. Empty search text lists all rows. Text with non-space characters
        ' filters by substring. Whitespace-only text loads nothing and only refocuses the search
        ' box, leaving the list empty.
        If txbPesquisar.Text = "" Then

            Dim ConConsulta As New SqlConnection("server = " & My.Settings.Local_Servidor & ";database = " &
             My.Settings.Nome_Banco & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & "")
            Dim CmdConsulta As New SqlCommand("SELECT id, Descricao FROM tblConfiguracaoGeral (NOLOCK) 
            order by id asc")
            CmdConsulta.Connection = ConConsulta
            Dim dsProd As New DataSet()
            Dim adpProd As New SqlDataAdapter()

            Try
                ConConsulta.Open()
                adpProd.SelectCommand = CmdConsulta
                adpProd.Fill(dsProd, "tblConfiguracaoGeral")
                ConConsulta.Close()

            Catch ex As Exception
                MessageBox.Show("Erro", "", MessageBoxButtons.OK)
                ConConsulta.Close()
                Return False
            End Try

            Dim lin As Integer = 0
            For i As Integer = 0 To dsProd.Tables("tblConfiguracaoGeral").Rows.Count - 1
                'GRAVANDO CODIGO NA COLUMA
                With dsProd.Tables("tblConfiguracaoGeral").Rows(i)
                    ' Each row becomes an item whose text is the id. Its Descricao is then added
                    ' as a second column through Items(lin), and lin equals i here only because
                    ' the list started empty.
                    lstConfiguracao.Items.Add(.Item("id"))
                End With

                'GRAVANDO O CORRESPONDENTE NA LINHA
                With dsProd.Tables("tblConfiguracaoGeral").Rows(i)

                    lstConfiguracao.Items(lin).SubItems.Add(.Item("Descricao"))
                End With
                lin = lin + 1

            Next
            lstConfiguracao.View = View.Details
            lstConfiguracao.Focus()
            ' Clearing the search text means the next search with nothing typed reloads every row.
            txbPesquisar.Clear()
            Return True
        Else

            If txbPesquisar.Text.Trim.Length > 0 Then
                Dim ConConsulta As New SqlConnection("server = " & My.Settings.Local_Servidor & ";database = " &
 My.Settings.Nome_Banco & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & "")
                ' The parameter sits between wildcards, so searching "tax" matches any description
                ' containing "tax". A % or _ in the search text also acts as a wildcard.
                Dim CmdConsulta As New SqlCommand("SELECT id, Descricao FROM tblConfiguracaoGeral (NOLOCK)  WHERE  Descricao like '%' + @Descricao + '%'
            order by id asc")
                CmdConsulta.Parameters.AddWithValue("@Descricao", txbPesquisar.Text)
                CmdConsulta.Connection = ConConsulta
                Dim dsProd As New DataSet()
                Dim adpProd As New SqlDataAdapter()

                Try
                    ConConsulta.Open()
                    adpProd.SelectCommand = CmdConsulta
                    adpProd.Fill(dsProd, "tblConfiguracaoGeral")
                    ConConsulta.Close()

                Catch ex As Exception
                    MessageBox.Show("Erro", "", MessageBoxButtons.OK)
                    ConConsulta.Close()
                    Return False
                End Try

                Dim lin As Integer = 0
                For i As Integer = 0 To dsProd.Tables("tblConfiguracaoGeral").Rows.Count - 1
                    'GRAVANDO CODIGO NA COLUMA
                    With dsProd.Tables("tblConfiguracaoGeral").Rows(i)
                        lstConfiguracao.Items.Add(.Item("id"))
                    End With

                    'GRAVANDO O CORRESPONDENTE NA LINHA
                    With dsProd.Tables("tblConfiguracaoGeral").Rows(i)
                        lstConfiguracao.Items(lin).SubItems.Add(.Item("Descricao"))

                    End With
                    lin = lin + 1

                Next
                lstConfiguracao.View = View.Details
                lstConfiguracao.Focus()
                txbPesquisar.Clear()
                Return True
            Else
                txbPesquisar.Focus()
                Return True

            End If

        End If

    End Function

    ''' <summary>
    ''' Returns True when at least one tblCupomVenda row has a MesaComanda starting with the search
    ''' text. For example, "12" matches "12", "120" and "12A".
    ''' </summary>
    Private Function PesqCupomVenda() As Boolean

        Dim pesqusaCupomVenda As String
        pesqusaCupomVenda = "SELECT * FROM tblCupomVenda  (NOLOCK) where MesaComanda like @MesaComanda + '%'"

        con = New SqlClient.SqlConnection(strCon)
        Cmd = New SqlClient.SqlCommand(pesqusaCupomVenda, con)
        Cmd.Parameters.AddWithValue("@MesaComanda", txbPesquisar.Text)

        Try
            con.Open()  ' tenta abrir o cdn
            dr = Cmd.ExecuteReader 'faz a leitura do conjunto
            If dr.HasRows = False Then ' Se o DR não tiver registro que dizer se nao tiver
                Return False
            End If
        Catch ex As Exception
            MsgBox("Não foi possível conectar ao banco de dados, erro:" & vbCrLf & ex.ToString, MsgBoxStyle.Information, "Erro ao Conectar")
            Return False

        End Try

        Return True

    End Function

    Private Function preecherCampoEditar() As Boolean

        If lstConfiguracao.SelectedItems.Count > 0 Then

            Dim id As String
            ' SubItems(0) of a ListViewItem is the item's own text, which lista set to the id.
            id = lstConfiguracao.SelectedItems(0).SubItems(0).Text 'ID SELECIONADO

            Dim pesqusaConfiguracao As String
            pesqusaConfiguracao = "SELECT *FROM tblConfiguracaoGeral  (NOLOCK) WHERE  id = @id"

            con = New SqlClient.SqlConnection(strCon)
            Cmd = New SqlClient.SqlCommand(pesqusaConfiguracao, con)
            Cmd.Parameters.AddWithValue("@id", id)

            ' An exception ends up in the empty Catch, leaves the fields unchanged and falls
            ' through to return True, the same result as when nothing is selected.
            Try

                con.Open()  ' tenta abrir o cdn
                dr = Cmd.ExecuteReader 'faz a leitura do conjunto

                If dr.Read = True Then ' Se o DR tiver registro é porque Achou

                    'LEMBRAR:  string = cliente, tbl cliente= Nome, 'Dr.item (["aqui o valor que esta farmatod na tbl"])

                    txtDescricao.Text = dr.Item("Descricao").ToString()
                    txtDefinicao.Text = dr.Item("definicao").ToString()
                    txtObs.Text = dr.Item("Obs").ToString()

                    Return (True)
                Else
                    If dr.HasRows = False Then ' Se o DR não tiver registro que dizer se nao tiver
                        MsgBox("Falha ao carregar Configurações Gerais do Sistema... erro 01", MsgBoxStyle.Information, "Usuário Não Encontrado")
                        Return False
                    End If
                End If

            Catch ex As Exception

            Finally
                con.Dispose()
            End Try

        End If
        Return True

    End Function

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click

        Call iniciarConfiguracao()

    End Sub

    Private Sub lstConfiguracao_DoubleClick(sender As Object, e As EventArgs) Handles lstConfiguracao.DoubleClick

        Call preecherCampoEditar()

    End Sub

    Private Sub txbPesquisar_DoubleClick(sender As Object, e As EventArgs) Handles txbPesquisar.DoubleClick
        Call iniciarConfiguracao()
    End Sub

    Private Sub lstConfiguracao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles lstConfiguracao.KeyPress
        ' Any key on the list first reloads the selected row into the edit fields. The check below
        ' then marks the key handled, since valido is empty.
        Call preecherCampoEditar()

        Dim valido As String = ""
        If (valido.IndexOf(e.KeyChar) = -1) Then
            ' Index = -1 if the character is not found
            ' The character wasn't found in the valid characters list, set KeyPressEventArgs.Handled to true
            e.Handled = True
        End If

    End Sub

    Private Sub btnlimpar_Click(sender As Object, e As EventArgs) Handles btnlimpar.Click
        botaoLimpar()
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click

        ' The fields are cleared only after a successful update. On failure or an empty
        ' description they keep their text for another try.
        If AlterarConfiguracao() = True Then
            MsgBox("Configuração alterada com sucesso!")
            Call reiniciarCampos()

        End If

    End Sub

    Private Sub btnReiniciar_Click(sender As Object, e As EventArgs) Handles btnReiniciar.Click
        Call reiniciarTotasConfiguracoes()
    End Sub

    Private Sub txtDescricao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescricao.KeyPress

        ' valido is empty, so IndexOf returns -1 for every character and each keypress is
        ' discarded. The same holds for txtObs, txtNomePc and lstConfiguracao.
        Dim valido As String = ""
        If (valido.IndexOf(e.KeyChar) = -1) Then
            ' Index = -1 if the character is not found
            ' The character wasn't found in the valid characters list, set KeyPressEventArgs.Handled to true
            e.Handled = True
        End If

    End Sub

    Private Sub txtObs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtObs.KeyPress
        Dim valido As String = ""
        If (valido.IndexOf(e.KeyChar) = -1) Then
            ' Index = -1 if the character is not found
            ' The character wasn't found in the valid characters list, set KeyPressEventArgs.Handled to true
            e.Handled = True
        End If
    End Sub

    Private Sub txbPesquisar_TextChanged(sender As Object, e As EventArgs) Handles txbPesquisar.TextChanged
    End Sub

    Private Sub txbPesquisar_KeyDown(sender As Object, e As KeyEventArgs) Handles txbPesquisar.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call iniciarConfiguracao()
        End If
    End Sub

    Private Sub lstConfiguracao_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstConfiguracao.SelectedIndexChanged
    End Sub

    Private Sub lstConfiguracao_KeyDown(sender As Object, e As KeyEventArgs) Handles lstConfiguracao.KeyDown

        If e.KeyCode = Keys.Enter Then
            Call preecherCampoEditar()
        End If

    End Sub

    Private Sub txtDescricao_TextChanged(sender As Object, e As EventArgs) Handles txtDescricao.TextChanged

    End Sub

    Private Sub btnCadastrar_Click(sender As Object, e As EventArgs) Handles btnCadastrar.Click

        ' The number is saved only when no other computer uses it or the override box is checked.
        If Consultar_Numero_Caixa() = True Then

            GravarAlterarNumCaixa()


        End If

    End Sub

    Public Function Consultar_Numero_Caixa() As Boolean

        ' Checking ckbxCodigoJaUsado skips the lookup, letting several computers share one number.
        If ckbxCodigoJaUsado.Checked = True Then

            Return True
        End If

        Dim pesqusaNumeroCaixa As String
        ' Counts rows with the same number under a different terminal name. If "001" belongs to
        ' CAIXA1 and this computer is CAIXA2, the count is 1 and the save is refused; a row for
        ' CAIXA2 itself is not counted.
        pesqusaNumeroCaixa = "select COUNT(*) as Quantidade_Numero_Caixa from tblCadastroCaixa  (NOLOCK) 
        where NumCadCaixa=@NumCadCaixa and not NumeroPcTerminal = @NumeroPcTerminal"

        con = New SqlClient.SqlConnection(strCon)

        Cmd = New SqlClient.SqlCommand(pesqusaNumeroCaixa, con)
        Cmd.Parameters.AddWithValue("@NumCadCaixa", txtNumeroCadastroCaixa.Text)
        Cmd.Parameters.AddWithValue("@NumeroPcTerminal", txtNomePc.Text)

        Try
            con.Open()  ' tenta abrir o cdn

            dr = Cmd.ExecuteReader 'faz a leitura do conjunto
        Catch ex As Exception
            MsgBox("Não foi possível conectar ao banco de dados, erro:" & vbCrLf & ex.ToString, MsgBoxStyle.Information, "Erro ao Conectar")
            con.Close()
            Return (False)
        End Try

        ' COUNT(*) without GROUP BY always yields one row, so the Else branch runs only if that
        ' read fails to return it.
        If dr.Read = True Then ' Se o DR tiver registro é porque Achou 

            Dim Quantidade_Numero_Caixa As String
            Quantidade_Numero_Caixa = dr.Item("Quantidade_Numero_Caixa").ToString()
            con.Close()
            ' The count is compared as text, so only exactly "0" lets the save go ahead.
            If Quantidade_Numero_Caixa = "0" Then

                Return True

            Else

                MsgBox("Já existe um caixa cadastrado com esse numero em outro computador. 
Caso deseja usar o mesmo Numero de caixa em mais de um computador 
Marque a opção Usar Codigo já existente!")

                Return False

            End If

        Else
            con.Dispose()

            Return False
        End If


    End Function

    Public Function GravarAlterarNumCaixa()

        ' The stored setting, not the database, chooses the path. A non-empty NumCadCaixa updates
        ' this computer's row, keyed by machine name, and clears Monitorado and NomeSat; an empty
        ' one inserts a row. If no row has this machine name, the UPDATE changes nothing and the
        ' success message still shows. Either way the number is kept in NumCadCaixa afterwards.
        If My.Settings.NumCadCaixa <> "" Then

            strCmdAlterar = "UPDATE tblCadastroCaixa  SET NumCadCaixa = @NumCadCaixa,
            Monitorado = '', NomeSat = '' 
            WHERE NumeroPcTerminal = @NumeroPcTerminal"

            con = New SqlClient.SqlConnection(strCon)

            Cmd = New SqlClient.SqlCommand(strCmdAlterar, con)
            Cmd.Parameters.AddWithValue("@NumCadCaixa", txtNumeroCadastroCaixa.Text)
            Cmd.Parameters.AddWithValue("@NumeroPcTerminal", txtNomePc.Text)

            Try
                con.Open()  ' tenta abrir o cdn

                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Não foi possivel conectar ao banco de dados para salvar alteração, erro 01:" & vbCrLf & ex.ToString,
                       MsgBoxStyle.Information, "Erro ao Conectar")
                Return False
            Finally
                con.Dispose()
            End Try
            MsgBox("Caixa Alterado com Sucesso!")
            My.Settings.NumCadCaixa = txtNumeroCadastroCaixa.Text
            My.Settings.Save()
            con.Dispose()
        End If

        ' The setting stays non-empty above, so at most one branch runs per call.
        If My.Settings.NumCadCaixa = "" Then

            Call gerar_Id_Unica("tblCadastroCaixa")

            strCmdSalvar = "INSERT INTO tblCadastroCaixa (A.NumeroPcTerminal, A.NumCadCaixa, A.Monitorado, A.NomeSat,
            A.IdUnica, A.NomePc, A.DataHoraAtualizacao)
            values (
           @NumeroPcTerminal,@NumCadCaixa,
           '','',
           @IdUnica,@NomePc,@DataHoraAtualizacao)"


            con = New SqlClient.SqlConnection(strCon)

            Cmd = New SqlClient.SqlCommand(strCmdSalvar, con)
            Cmd.Parameters.AddWithValue("@NumeroPcTerminal", txtNomePc.Text)
            Cmd.Parameters.AddWithValue("@NumCadCaixa", txtNumeroCadastroCaixa.Text)
            ' Concatenating with "" turns a Nothing value into an empty string before it is sent
            ' as a parameter.
            Cmd.Parameters.AddWithValue("@IdUnica", "" & Codigo_Id_Unico)
            Cmd.Parameters.AddWithValue("@NomePc", "" & IncluirNomePc)
            Cmd.Parameters.AddWithValue("@DataHoraAtualizacao", "" & DataHoraAtualizacao)

            Try
                con.Open()  ' tenta abrir o cdn

                Cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Não foi possivel conectar ao banco de dados, erro:" & vbCrLf & ex.ToString,
                       MsgBoxStyle.Information, "Erro ao Conectar")
                con.Dispose()
                Return False
            End Try

            MsgBox("Caixa Gravado com Sucesso!")
            My.Settings.NumCadCaixa = txtNumeroCadastroCaixa.Text
            My.Settings.Save()
            con.Dispose()

        End If

        Return False

    End Function

    Private Sub btnCadastrar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnCadastrar.KeyPress

    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Me.Dispose()
    End Sub

    Private Sub txtNomePc_TextChanged(sender As Object, e As EventArgs) Handles txtNomePc.TextChanged

    End Sub

    Private Sub txtNomePc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNomePc.KeyPress

        Dim valido As String = ""
        If (valido.IndexOf(e.KeyChar) = -1) Then
            ' Index = -1 if the character is not found
            ' The character wasn't found in the valid characters list, set KeyPressEventArgs.Handled to true
            e.Handled = True
        End If

    End Sub

    Private Sub txtNumeroCadastroCaixa_TextChanged(sender As Object, e As EventArgs) Handles txtNumeroCadastroCaixa.TextChanged
        Call Moeda(txtNumeroCadastroCaixa)
    End Sub

    ''' <summary>
    ''' Treats the typed digits as cents and shows them with two decimals. Text that does not
    ''' convert to a number raises inside the Try and is left as typed.
    ''' </summary>
    Public Shared Sub Moeda(ByRef txt As TextBox)

        Dim V_Strings As String = String.Empty

        Dim V_Decimal As Double = 0

        Try

            V_Strings = txt.Text.Replace(",", "").Replace(".", "")

            V_Strings = V_Strings.PadLeft(3, "0")

            ' Drops one leading zero once the string is longer than three characters, so each new
            ' digit shifts the value left. For example, "0012" becomes "012".
            If V_Strings.Length > 3 And V_Strings.Substring(0, 1) = "0" Then V_Strings = V_Strings.Substring(1, V_Strings.Length - 1)

            ' Worked example, where N formatting uses "." for decimals and "," for groups: typing
            ' "1" into an empty box gives "001" and 0.01, shown as "0.01". Typing "2" next gives
            ' "0.012", then "0012", then "012", which is 0.12. "12345" becomes 123.45.
            V_Decimal = Convert.ToDouble(V_Strings) / 100

            Dim V_String As String = String.Format("{0:N}", V_Decimal)

            ' Removes group separators, so 1234.5 formatted as "1,234.50" is shown as "1234.50".
            txt.Text = Strings.Replace(V_String, ",", "")

            ' Moves the caret to the end so the next typed digit is appended rather than inserted
            ' at the start.
            txt.SelectionStart = txt.Text.Length

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtNumeroCadastroCaixa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumeroCadastroCaixa.KeyPress
        Dim keyascii As Short = CShort(Asc(e.KeyChar))
        keyascii = SoNumeros(keyascii)
        If keyascii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Returns the key code for digits, backspace, Enter and space, and 0 for anything else. The
    ''' KeyPress handler discards keys that map to 0, so "." cannot be typed and Moeda adds the
    ''' decimal point itself.
    ''' </summary>
    Function SoNumeros(Keyascii As Short) As Short
        If InStr("1234567890", Chr(Keyascii)) = 0 Then
            SoNumeros = 0
        Else
            SoNumeros = Keyascii
        End If

        Select Case Keyascii
            Case 8 ' backspace 
                SoNumeros = Keyascii
            Case 13 ' enter 
                SoNumeros = Keyascii
            Case 32 ' espaco 
                SoNumeros = Keyascii
        End Select
    End Function


    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        ' Backup's result is not used here; the outcome is shown only through message boxes.
        Backup()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Shows the current time as day, month, four-digit year, hours, minutes and seconds, with
        ' no separators.
        lblHora.Text = Now.ToString("ddMMyyyyHHmmss")

    End Sub

    Public Sub salvar_perfil_Banco(PerfilEstabelecimento)

        ' Writes the profile to the tblDadosEmpresa row whose CodigoEmpresa is '1'. A failure
        ' shows a message but gives the caller no result.
        strCmdAlterar = "UPDATE tblDadosEmpresa  SET PerfilEstabelecimento  = @PerfilEstabelecimento 
        WHERE CodigoEmpresa ='1'"

        con = New SqlClient.SqlConnection(strCon)

        Cmd = New SqlClient.SqlCommand(strCmdAlterar, con)
        Cmd.Parameters.AddWithValue("@PerfilEstabelecimento", "" & PerfilEstabelecimento)

        Try
            con.Open()  ' tenta abrir o cdn

            Cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Não foi possivel conectar ao banco de dados para salvar alteração de perfil, erro 01:" & vbCrLf & ex.ToString,
                   MsgBoxStyle.Information, "Erro ao Conectar")
            Exit Sub
        Finally
            con.Dispose()
        End Try

    End Sub

    Public Sub salvar_PerfilEstabelecimento(PerfilEstabelecimento)
        salvar_perfil_Banco(PerfilEstabelecimento)
        ' The setting is saved even when the database update failed, so the setting and the table
        ' can differ afterwards.
        My.Settings.PerfilEstabelecimento = PerfilEstabelecimento
        My.Settings.Save()
    End Sub

    Private Sub cbxPerfilEstabelecimento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPerfilEstabelecimento.SelectedIndexChanged
        Call salvar_PerfilEstabelecimento(cbxPerfilEstabelecimento.Text)
        ' An empty selection has already been saved to both the database and the settings before
        ' this message appears.
        If cbxPerfilEstabelecimento.Text = "" Then
            MsgBox("Não foi selecionado o Perfil do Estabelecimento")

        End If
        btnSair.Focus()
    End Sub


End Class
