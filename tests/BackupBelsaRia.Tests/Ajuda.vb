' What the tests share: the SQL Server stand-in on a free port, the settings pointed at it, and
' the message boxes that the forms open.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ajuda
    Public Const Senha As String = "Teste123"
    Public Porta As Integer
    Private servidor As Process

    Public ReadOnly Property Configuracoes As Global.BackupBelsaRia.My.MySettings
        Get
            Return Global.BackupBelsaRia.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Settings back to their defaults, as on a new machine.</summary>
    Public Sub NovasConfiguracoes()
        ' The pointer off the windows: Mono sends pointer events to a window disposed under it.
        Cursor.Position = New Drawing.Point(Screen.PrimaryScreen.Bounds.Right - 1, Screen.PrimaryScreen.Bounds.Bottom - 1)
        For Each configuracao As Configuration.SettingsProperty In Configuracoes.Properties
            Configuracoes(configuracao.Name) = Convert.ChangeType(configuracao.DefaultValue, configuracao.PropertyType)
        Next
        Configuracoes.Save()
    End Sub

    ''' <summary>
    ''' The stand-in, started once with a fresh data folder and the program's schema; the settings
    ''' reset and pointed at it, and the tables emptied.
    ''' </summary>
    Public Sub ApontarParaServidor()
        If servidor Is Nothing Then
            Dim livre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            livre.Start()
            Porta = CType(livre.LocalEndpoint, Net.IPEndPoint).Port
            livre.Stop()
            Dim pasta As String = IO.Path.GetDirectoryName(New Uri(GetType(Ajuda).Assembly.CodeBase).LocalPath)
            servidor = Process.Start(New ProcessStartInfo("mono", "SqlServer.exe --user sa --password " & Senha & " --port " & Porta &
                " --data """ & PastaNova() & """ --script BancoDados.sql") With {.WorkingDirectory = pasta, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            servidor.StandardOutput.ReadLine()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() servidor.Kill()
        End If
        NovasConfiguracoes()
        Configuracoes.Local_Servidor = "127.0.0.1," & Porta
        Configuracoes.Nome_Banco = "COMERCIAL"
        Configuracoes.Usuario_Banco = "sa"
        Configuracoes.Senha_Banco = Senha
        Consultar("DELETE FROM tblDadosEmpresa")
        Consultar("DELETE FROM tblConfiguracaoGeral")
        Consultar("DELETE FROM tblCadastroCaixa")
    End Sub

    ''' <summary>Runs SQL on the stand-in's COMERCIAL, the values as @p0, @p1, ...</summary>
    Public Function Consultar(sql As String, ParamArray valores As Object()) As DataTable
        Dim resultado As New DataTable
        Using conexao As New SqlClient.SqlConnection("server = 127.0.0.1," & Porta & ";database = COMERCIAL; uid = sa; pwd = " & Senha)
            Dim comando As New SqlClient.SqlCommand(sql, conexao)
            For i As Integer = 0 To valores.Length - 1
                comando.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Call New SqlClient.SqlDataAdapter(comando).Fill(resultado)
        End Using
        Return resultado
    End Function

    Public Function PastaNova() As String
        Dim pasta As String = IO.Path.Combine(IO.Path.GetTempPath(), "BackupBelsaRia.Tests." & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        Return pasta
    End Function

    ''' <summary>Runs the action, closing each message box it opens; returns their texts.</summary>
    Public Function Mensagens(acao As Action) As List(Of String)
        Dim textos As New List(Of String)
        Dim fechadas As New HashSet(Of Form)
        Dim terminou As Boolean = False
        Dim vigia As New Threading.Thread(
            Sub()
                While Not terminou
                    Threading.Thread.Sleep(50)
                    Try
                        For Each caixa As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList
                            If fechadas.Add(caixa) Then
                                SyncLock textos
                                    textos.Add(caixa.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(caixa))
                                End SyncLock
                                ' A paint message afterwards wakes the box's modal loop, which sees it closed.
                                caixa.BeginInvoke(New MethodInvoker(Sub()
                                                                        caixa.Close()
                                                                        For Each janela As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
                                                                            janela.Invalidate()
                                                                        Next
                                                                    End Sub))
                            End If
                        Next
                    Catch ex As InvalidOperationException
                    End Try
                End While
            End Sub)
        vigia.Start()
        Try
            acao()
        Finally
            terminou = True
            vigia.Join()
        End Try
        ' Under Mono a closed box leaves messages behind; without this, the next box may end at once.
        Dim fim As Date = Now.AddMilliseconds(200)
        Esperar(Function() Now >= fim)
        Return textos
    End Function

    ''' <summary>Calls a form's own event handler, as the event that it handles would.</summary>
    Public Sub Disparar(formulario As Form, manipulador As String, argumentos As EventArgs)
        formulario.GetType.GetMethod(manipulador, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(formulario, {formulario, argumentos})
    End Sub

    ''' <summary>Closes the tray balloons, as their timeout would.</summary>
    Public Sub FecharBaloes()
        For Each balao As Form In Application.OpenForms.Cast(Of Form).Where(Function(aberto) aberto.GetType.Name = "BalloonWindow").ToList
            balao.Close()
        Next
    End Sub

    ''' <summary>Hides the window and lets its events run out before disposing it.</summary>
    Public Sub Fechar(formulario As Form)
        formulario.Hide()
        Application.DoEvents()
        If TypeOf formulario Is Backup Then CType(formulario, Backup).NotifyIcon1.Dispose()
        formulario.Dispose()
    End Sub

    Public Sub Esperar(condicao As Func(Of Boolean))
        Dim limite As Date = Now.AddSeconds(30)
        While Not condicao() AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub
End Module
