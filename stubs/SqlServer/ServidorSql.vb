' STAND-IN FOR MICROSOFT SQL SERVER, not the real server. It lets BackupBelsaRia run and be tested
' where SQL Server can't be had: it speaks TDS to System.Data.SqlClient on this machine's loopback
' and hands storage and queries to SQLite (Mono.Data.Sqlite), one SQLite file per database in the
' data folder. It understands the T-SQL that the program sends, and no more.
'   mono SqlServer.exe --data DIR --user U --password P [--port 1433] [--script FILE.sql]
Module ServidorSql
    Dim pastaDados As String = "dados"
    Dim usuario As String = "sa"
    Dim senha As String = ""
    ' SQL_Latin1_General_CP1_CI_AS
    ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Sub Main(args As String())
        Dim porta As Integer = 1433
        Dim script As String = ""
        For i As Integer = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : porta = CInt(args(i + 1))
                Case "--data" : pastaDados = args(i + 1)
                Case "--user" : usuario = args(i + 1)
                Case "--password" : senha = args(i + 1)
                Case "--script" : script = args(i + 1)
            End Select
        Next
        IO.Directory.CreateDirectory(pastaDados)
        If ArquivoDoBanco("master") Is Nothing Then CriarBanco("master")
        If script <> "" Then
            ' As sqlcmd -i: batches split on GO lines, an error reported and the next batch run.
            Dim sessao As New Sessao("master")
            For Each lote As String In Regex.Split(IO.File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                Try
                    If lote.Trim <> "" Then sessao.Executar(lote, New Dictionary(Of String, Object), New IO.BinaryWriter(New IO.MemoryStream), &HFD)
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            Next
            sessao.Fechar()
        End If
        ' Listens on the loopback address only, so only clients on this machine can connect,
        ' unlike SQL Server, whose listening addresses are set in its own configuration.
        Dim ouvinte As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, porta)
        ouvinte.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & porta)
        Do
            Dim cliente As Net.Sockets.TcpClient = ouvinte.AcceptTcpClient()
            Dim atendimento As New Threading.Thread(Sub() Atender(cliente))
            atendimento.IsBackground = True
            atendimento.Start()
        Loop
    End Sub

    Function ArquivoDoBanco(nome As String) As String
        For Each arquivo As String In IO.Directory.GetFiles(pastaDados, "*.db")
            If String.Equals(IO.Path.GetFileNameWithoutExtension(arquivo), nome, StringComparison.OrdinalIgnoreCase) Then Return arquivo
        Next
        Return Nothing
    End Function

    Sub CriarBanco(nome As String)
        Using conexao As New SqliteConnection("Data Source=" & IO.Path.Combine(pastaDados, nome & ".db"))
            conexao.Open()
        End Using
    End Sub

    ' One connection: a request (one or more packets) in, its answer (tokens in packets) out.
    Sub Atender(cliente As Net.Sockets.TcpClient)
        Dim rede As IO.Stream = cliente.GetStream()
        Dim sessao As Sessao = Nothing
        Dim tamanhoPacote As Integer = 4096
        Try
            Do
                Dim tipo As Byte
                Dim dados As Byte() = LerMensagem(rede, tipo)
                If dados Is Nothing Then Exit Do
                Dim resposta As New IO.MemoryStream
                Dim w As New IO.BinaryWriter(resposta, Encoding.Unicode)
                Select Case tipo
                    Case &H12
                        ' PRELOGIN: VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS
                        w.Write(New Byte() {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 4, 4, 0, 38, 0, 1, &HFF,
                                            15, 0, 7, &HD0, 0, 0, 2, 0, 0, 0, 0, 0, 0})
                    Case &H10
                        sessao = Entrar(dados, w, tamanhoPacote)
                    Case &H1
                        Dim inicio As Integer = BitConverter.ToInt32(dados, 0)
                        sessao.Lote(Encoding.Unicode.GetString(dados, inicio, dados.Length - inicio), New Dictionary(Of String, Object), w, False)
                    Case &H3
                        Rpc(sessao, dados, w)
                    Case &H6
                        EscreverDone(w, &HFD, &H20, 0)
                End Select
                Enviar(rede, resposta.ToArray(), tamanhoPacote)
                If sessao Is Nothing AndAlso tipo = &H10 Then Exit Do
            Loop
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        Finally
            If sessao IsNot Nothing Then sessao.Fechar()
            cliente.Close()
        End Try
    End Sub

    Function LerMensagem(rede As IO.Stream, ByRef tipo As Byte) As Byte()
        Dim mensagem As New IO.MemoryStream
        Do
            Dim cabecalho As Byte() = LerBytes(rede, 8)
            If cabecalho Is Nothing Then Return Nothing
            tipo = cabecalho(0)
            mensagem.Write(LerBytes(rede, cabecalho(2) * 256 + cabecalho(3) - 8), 0, cabecalho(2) * 256 + cabecalho(3) - 8)
            If (cabecalho(1) And 1) = 1 Then Return mensagem.ToArray()
        Loop
    End Function

    Function LerBytes(rede As IO.Stream, quantidade As Integer) As Byte()
        Dim dados(quantidade - 1) As Byte
        Dim lidos As Integer = 0
        While lidos < quantidade
            Dim n As Integer = rede.Read(dados, lidos, quantidade - lidos)
            If n = 0 Then Return Nothing
            lidos += n
        End While
        Return dados
    End Function

    Sub Enviar(rede As IO.Stream, dados As Byte(), tamanhoPacote As Integer)
        Dim posicao As Integer = 0
        Dim numero As Byte = 1
        Do
            Dim parte As Integer = Math.Min(tamanhoPacote - 8, dados.Length - posicao)
            Dim ultimo As Boolean = posicao + parte = dados.Length
            Dim tamanho As Integer = parte + 8
            rede.Write(New Byte() {4, If(ultimo, 1, 0), CByte(tamanho >> 8), CByte(tamanho And &HFF), 0, 0, numero, 0}, 0, 8)
            rede.Write(dados, posicao, parte)
            posicao += parte
            numero = CByte((numero + 1) And &HFF)
            If ultimo Then Exit Do
        Loop
        rede.Flush()
    End Sub

    ' LOGIN7: user, password, database and packet size; the answer is LOGINACK or an error.
    Function Entrar(dados As Byte(), w As IO.BinaryWriter, ByRef tamanhoPacote As Integer) As Sessao
        Dim usuarioLogin As String = TextoLogin(dados, 40)
        Dim senhaLogin As Byte() = Encoding.Unicode.GetBytes(TextoLogin(dados, 44))
        For i As Integer = 0 To senhaLogin.Length - 1
            Dim b As Integer = senhaLogin(i) Xor &HA5
            senhaLogin(i) = CByte(((b << 4) Or (b >> 4)) And &HFF)
        Next
        Dim banco As String = TextoLogin(dados, 68)
        If banco = "" Then banco = "master"
        ' A single login is accepted, the user and password given on the command line, whereas SQL
        ' Server checks its own logins and Windows accounts.
        If usuarioLogin <> usuario OrElse Encoding.Unicode.GetString(senhaLogin) <> senha Then
            EscreverErro(w, 18456, 14, "Login failed for user '" & usuarioLogin & "'.")
            EscreverDone(w, &HFD, 2, 0)
            Return Nothing
        End If
        If ArquivoDoBanco(banco) Is Nothing Then
            EscreverErro(w, 4060, 11, "Cannot open database """ & banco & """ requested by the login. The login failed.")
            EscreverDone(w, &HFD, 2, 0)
            Return Nothing
        End If
        Dim sessao As New Sessao(banco)
        Dim tamanho As Integer = BitConverter.ToInt32(dados, 8)
        tamanhoPacote = tamanho
        EscreverToken(w, &HE3, Sub(t)
                                    t.Write(CByte(1))
                                    EscreverBVarchar(t, sessao.Banco)
                                    EscreverBVarchar(t, "master")
                                End Sub)
        EscreverToken(w, &HE3, Sub(t)
                                    t.Write(New Byte() {7, 5})
                                    t.Write(Collation)
                                    t.Write(CByte(0))
                                End Sub)
        EscreverToken(w, &HE3, Sub(t)
                                    t.Write(CByte(4))
                                    EscreverBVarchar(t, tamanho.ToString)
                                    EscreverBVarchar(t, "4096")
                                End Sub)
        EscreverToken(w, &HAD, Sub(t)
                                    t.Write(New Byte() {1, &H74, 0, 0, 4})
                                    EscreverBVarchar(t, "Microsoft SQL Server")
                                    t.Write(New Byte() {15, 0, 7, &HD0})
                                End Sub)
        EscreverDone(w, &HFD, 0, 0)
        Return sessao
    End Function

    Function TextoLogin(dados As Byte(), posicao As Integer) As String
        Return Encoding.Unicode.GetString(dados, BitConverter.ToUInt16(dados, posicao), BitConverter.ToUInt16(dados, posicao + 2) * 2)
    End Function

    ' RPC: sp_executesql (ProcID 10) with its statement, its declarations and named parameters.
    Sub Rpc(sessao As Sessao, dados As Byte(), w As IO.BinaryWriter)
        Dim p As Integer = BitConverter.ToInt32(dados, 0)
        ' Only sp_executesql, sent by its ProcID, is run here; any other remote procedure call
        ' gets error 2812, while SQL Server runs any stored procedure by name or ID.
        If BitConverter.ToUInt16(dados, p) <> &HFFFF OrElse BitConverter.ToUInt16(dados, p + 2) <> 10 Then
            EscreverErro(w, 2812, 16, "Could not find stored procedure.")
            EscreverDone(w, &HFE, 2, 0)
            Exit Sub
        End If
        p += 6
        Dim valores As New List(Of KeyValuePair(Of String, Object))
        While p < dados.Length
            Dim nome As String = Encoding.Unicode.GetString(dados, p + 1, dados(p) * 2)
            p += 2 + dados(p) * 2
            Dim tipo As Byte = dados(p)
            Dim valor As Object = DBNull.Value
            If tipo = &H26 Then
                Dim tamanho As Integer = dados(p + 2)
                If tamanho = 1 Then valor = CInt(dados(p + 3))
                If tamanho = 2 Then valor = CInt(BitConverter.ToInt16(dados, p + 3))
                If tamanho = 4 Then valor = BitConverter.ToInt32(dados, p + 3)
                If tamanho = 8 Then valor = BitConverter.ToInt64(dados, p + 3)
                p += 3 + tamanho
            ElseIf tipo = &HE7 OrElse tipo = &HEF Then
                Dim maximo As Integer = BitConverter.ToUInt16(dados, p + 1)
                p += 8
                If maximo = &HFFFF Then
                    ' PLP: total length, then chunks until one of length 0
                    Dim nulo As Boolean = BitConverter.ToInt64(dados, p) = -1
                    p += 8
                    Dim texto As New IO.MemoryStream
                    Do Until nulo
                        Dim parte As Integer = BitConverter.ToInt32(dados, p)
                        texto.Write(dados, p + 4, parte)
                        p += 4 + parte
                        If parte = 0 Then Exit Do
                    Loop
                    If Not nulo Then valor = Encoding.Unicode.GetString(texto.ToArray())
                Else
                    Dim tamanho As Integer = BitConverter.ToUInt16(dados, p)
                    If tamanho <> &HFFFF Then valor = Encoding.Unicode.GetString(dados, p + 2, tamanho)
                    p += 2 + If(tamanho = &HFFFF, 0, tamanho)
                End If
            Else
                EscreverErro(w, 8016, 16, "The parameter type " & tipo & " of " & nome & " is not supported.")
                EscreverDone(w, &HFE, 2, 0)
                Exit Sub
            End If
            valores.Add(New KeyValuePair(Of String, Object)(nome, valor))
        End While
        Dim parametros As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 2 To valores.Count - 1
            parametros(valores(i).Key) = valores(i).Value
        Next
        sessao.Lote(valores(0).Value.ToString, parametros, w, True)
    End Sub

    Sub EscreverToken(w As IO.BinaryWriter, token As Byte, corpo As Action(Of IO.BinaryWriter))
        Dim conteudo As New IO.MemoryStream
        corpo(New IO.BinaryWriter(conteudo, Encoding.Unicode))
        w.Write(token)
        w.Write(CUShort(conteudo.Length))
        w.Write(conteudo.ToArray())
    End Sub

    Sub EscreverBVarchar(w As IO.BinaryWriter, texto As String)
        w.Write(CByte(texto.Length))
        w.Write(Encoding.Unicode.GetBytes(texto))
    End Sub

    Sub EscreverErro(w As IO.BinaryWriter, numero As Integer, classe As Byte, mensagem As String)
        EscreverToken(w, &HAA, Sub(t)
                                    t.Write(numero)
                                    t.Write(New Byte() {1, classe})
                                    t.Write(CUShort(mensagem.Length))
                                    t.Write(Encoding.Unicode.GetBytes(mensagem))
                                    EscreverBVarchar(t, "localhost")
                                    EscreverBVarchar(t, "")
                                    t.Write(1)
                                End Sub)
    End Sub

    Sub EscreverDone(w As IO.BinaryWriter, token As Byte, estado As Integer, linhas As Long)
        w.Write(token)
        w.Write(CUShort(estado))
        w.Write(CUShort(0))
        w.Write(linhas)
    End Sub

    Class ErroSql
        Inherits Exception
        Public Numero As Integer

        Sub New(numero As Integer, mensagem As String)
            MyBase.New(mensagem)
            Me.Numero = numero
        End Sub
    End Class

    ' The connection's current database, as an open SQLite file.
    Class Sessao
        Public Banco As String
        Dim conexao As SqliteConnection

        Sub New(nome As String)
            Usar(nome)
        End Sub

        Sub Usar(nome As String)
            Dim arquivo As String = ArquivoDoBanco(nome)
            If arquivo Is Nothing Then Throw New ErroSql(911, "Database '" & nome & "' does not exist. Make sure that the name is entered correctly.")
            Fechar()
            conexao = New SqliteConnection("Data Source=" & arquivo)
            conexao.Open()
            Banco = IO.Path.GetFileNameWithoutExtension(arquivo)
        End Sub

        Sub Fechar()
            If conexao IsNot Nothing Then conexao.Dispose()
        End Sub

        ' One batch or sp_executesql call; an error becomes an ERROR token for the client.
        Sub Lote(sql As String, parametros As Dictionary(Of String, Object), w As IO.BinaryWriter, rpc As Boolean)
            Dim tokenDone As Byte = If(rpc, &HFF, &HFD)
            Try
                Executar(sql, parametros, w, tokenDone)
            Catch ex As ErroSql
                EscreverErro(w, ex.Numero, 16, ex.Message)
                EscreverDone(w, tokenDone, 2, 0)
            Catch ex As Exception
                ' Any other failure, such as a SQLite syntax error, reaches the client as error
                ' 50000 with SQLite's own message, not with the number and text that SQL Server
                ' would give.
                EscreverErro(w, 50000, 16, ex.Message)
                EscreverDone(w, tokenDone, 2, 0)
            End Try
            If rpc Then
                w.Write(CByte(&H79))
                w.Write(0)
                EscreverDone(w, &HFE, 0, 0)
            End If
        End Sub

        Sub Executar(sql As String, parametros As Dictionary(Of String, Object), w As IO.BinaryWriter, tokenDone As Byte)
            Dim opcoes As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
            sql = Regex.Replace(sql, "^(\s*--[^\n]*\n)+", "").Trim
            ' Only a bare database name is taken as CREATE DATABASE; file, collation and other
            ' options send the statement on to the SQLite translation instead.
            Dim m As Match = Regex.Match(sql, "^CREATE\s+DATABASE\s+\[?(\w+)\]?\s*;?$", opcoes)
            If m.Success Then
                If ArquivoDoBanco(m.Groups(1).Value) IsNot Nothing Then Throw New ErroSql(1801, "Database '" & m.Groups(1).Value & "' already exists. Choose a different database name.")
                CriarBanco(m.Groups(1).Value)
            ElseIf Regex.IsMatch(sql, "^USE\s+\[?\w+\]?\s*;?$", opcoes) Then
                Usar(Regex.Match(sql, "^USE\s+\[?(\w+)", opcoes).Groups(1).Value)
            ElseIf Regex.IsMatch(sql, "^BACKUP\s+DATABASE\s", opcoes) Then
                m = Regex.Match(sql, "^BACKUP\s+DATABASE\s+\[?(@?\w+)\]?\s+TO\s+DISK\s*=\s*(@\w+|N?'(?:[^']|'')*')\s*;?$", opcoes)
                If Not m.Success Then Throw New ErroSql(102, "Incorrect syntax near 'BACKUP'.")
                Dim banco As String = Valor(m.Groups(1).Value, parametros)
                Dim caminho As String = Valor(m.Groups(2).Value, parametros)
                Dim arquivo As String = ArquivoDoBanco(banco)
                If arquivo Is Nothing Then Throw New ErroSql(911, "Database '" & banco & "' does not exist. Make sure that the name is entered correctly.")
                ' The server reads the path on its own machine, with \ as the folder separator.
                Dim destino As String = caminho.Replace("\", "/")
                If Not IO.Directory.Exists(IO.Path.GetDirectoryName(IO.Path.GetFullPath(destino))) Then
                    Throw New ErroSql(3201, "Cannot open backup device '" & caminho & "'. Operating system error 3(The system cannot find the path specified.).")
                End If
                ' The backup is a plain copy of the SQLite file that replaces any file at that
                ' path, not a SQL Server backup set; SQL Server by default appends a new set to an
                ' existing media file.
                IO.File.Copy(arquivo, destino, True)
                IO.File.SetLastWriteTime(destino, DateTime.Now)
            Else
                Consultar(Traduzir(sql), parametros, w, tokenDone)
                Return
            End If
            EscreverDone(w, tokenDone, 0, 0)
        End Sub

        Function Valor(texto As String, parametros As Dictionary(Of String, Object)) As String
            If texto.StartsWith("@") Then Return parametros(texto).ToString
            Return Regex.Replace(texto, "^N?'|'$", "").Replace("''", "'")
        End Function

        Sub Consultar(sql As String, parametros As Dictionary(Of String, Object), w As IO.BinaryWriter, tokenDone As Byte)
            ' This table has only a name column, without sys.databases columns such as
            ' database_id, and lists tempdb, model and msdb with no files behind them.
            If Regex.IsMatch(sql, "\bbancos_sistema\b") Then
                ' sys.databases and master..sysdatabases: one row per database
                Using tabela As New SqliteCommand("CREATE TEMP TABLE IF NOT EXISTS bancos_sistema (name TEXT COLLATE NOCASE); DELETE FROM bancos_sistema;", conexao)
                    tabela.ExecuteNonQuery()
                End Using
                Dim nomes As New List(Of String) From {"tempdb", "model", "msdb"}
                For Each arquivo As String In IO.Directory.GetFiles(pastaDados, "*.db")
                    nomes.Add(IO.Path.GetFileNameWithoutExtension(arquivo))
                Next
                For Each nome As String In nomes
                    Using incluir As New SqliteCommand("INSERT INTO bancos_sistema (name) VALUES (@name)", conexao)
                        incluir.Parameters.AddWithValue("@name", nome)
                        incluir.ExecuteNonQuery()
                    End Using
                Next
            End If
            Using comando As New SqliteCommand(sql, conexao)
                For Each parametro As KeyValuePair(Of String, Object) In parametros
                    comando.Parameters.AddWithValue(parametro.Key, parametro.Value)
                Next
                Using leitor As SqliteDataReader = comando.ExecuteReader()
                    Do
                        If leitor.FieldCount > 0 Then EscreverResultado(leitor, w, tokenDone)
                    Loop While leitor.NextResult()
                    EscreverDone(w, tokenDone, If(leitor.RecordsAffected >= 0, &H10, 0), Math.Max(leitor.RecordsAffected, 0))
                End Using
            End Using
        End Sub

        ' Integers go as INT (BIGINT when too large for INT), other values as NVARCHAR.
        Sub EscreverResultado(leitor As SqliteDataReader, w As IO.BinaryWriter, tokenDone As Byte)
            Dim linhas As New List(Of Object())
            While leitor.Read()
                Dim valores(leitor.FieldCount - 1) As Object
                leitor.GetValues(valores)
                linhas.Add(valores)
            End While
            Dim tamanhoInteiro(leitor.FieldCount - 1) As Integer
            For i As Integer = 0 To leitor.FieldCount - 1
                ' Each column goes out as INT, BIGINT or NVARCHAR(8000), so dates, decimals and
                ' floating-point values reach the client as text, unlike SQL Server, which sends
                ' each column in its own type.
                tamanhoInteiro(i) = 4
                For Each linha As Object() In linhas
                    If TypeOf linha(i) Is Long OrElse TypeOf linha(i) Is Integer OrElse TypeOf linha(i) Is Short Then
                        If CLng(linha(i)) > Integer.MaxValue OrElse CLng(linha(i)) < Integer.MinValue Then tamanhoInteiro(i) = 8
                    ElseIf linha(i) IsNot DBNull.Value Then
                        tamanhoInteiro(i) = 0
                        Exit For
                    End If
                Next
            Next
            w.Write(CByte(&H81))
            w.Write(CUShort(leitor.FieldCount))
            For i As Integer = 0 To leitor.FieldCount - 1
                w.Write(0)
                w.Write(CUShort(1))
                If tamanhoInteiro(i) > 0 Then
                    w.Write(New Byte() {&H26, CByte(tamanhoInteiro(i))})
                Else
                    w.Write(CByte(&HE7))
                    w.Write(CUShort(8000))
                    w.Write(Collation)
                End If
                EscreverBVarchar(w, leitor.GetName(i))
            Next
            For Each linha As Object() In linhas
                w.Write(CByte(&HD1))
                For i As Integer = 0 To linha.Length - 1
                    If linha(i) Is DBNull.Value Then
                        If tamanhoInteiro(i) > 0 Then w.Write(CByte(0)) Else w.Write(CUShort(&HFFFF))
                    ElseIf tamanhoInteiro(i) = 4 Then
                        w.Write(CByte(4))
                        w.Write(CInt(linha(i)))
                    ElseIf tamanhoInteiro(i) = 8 Then
                        w.Write(CByte(8))
                        w.Write(CLng(linha(i)))
                    Else
                        Dim texto As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(linha(i), Globalization.CultureInfo.InvariantCulture))
                        w.Write(CUShort(texto.Length))
                        w.Write(texto)
                    End If
                Next
            Next
            EscreverDone(w, tokenDone, &H11, linhas.Count)
        End Sub
    End Class

    ' The T-SQL that the program sends, in SQLite's words.
    Function Traduzir(sql As String) As String
        Dim opcoes As RegexOptions = RegexOptions.IgnoreCase
        sql = Regex.Replace(sql, "(WITH\s*)?\(\s*NOLOCK\s*\)", "", opcoes)
        sql = Regex.Replace(sql, "(\w+\.\.)?\bsysdatabases\b|\bsys\.databases\b", "bancos_sistema", opcoes)
        ' + next to a string operand concatenates; elsewhere it adds.
        Dim original As String = sql
        sql = Regex.Replace(sql, "'(?:[^']|'')*'|\+", Function(m) If(m.Value = "+" AndAlso (original.Substring(0, m.Index).TrimEnd.EndsWith("'") OrElse original.Substring(m.Index + 1).TrimStart.StartsWith("'")), "||", m.Value))
        ' INSERT INTO t (A.col, ...): the columns without their qualifier
        sql = Regex.Replace(sql, "(INSERT\s+INTO\s+\w+\s*\()([^)]*)", Function(m) m.Groups(1).Value & Regex.Replace(m.Groups(2).Value, "\w+\.", ""), opcoes)
        If Regex.IsMatch(sql, "^\s*CREATE\s+TABLE\s", opcoes) Then
            sql = Regex.Replace(sql, "\bINT\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", opcoes)
            ' SQLite's NOCASE folds only ASCII letters, while SQL_Latin1_General_CP1_CI_AS also
            ' ignores case in accented letters such as Á and á.
            sql = Regex.Replace(sql, "\bN?(VAR)?CHAR\s*\(\s*\d+\s*\)|\bN?TEXT\b", "$0 COLLATE NOCASE", opcoes)
        End If
        ' TOP n becomes LIMIT n at the end of the statement.
        Dim topo As Match = Regex.Match(sql, "\bTOP\s+(\d+)\s", opcoes)
        If topo.Success Then sql = sql.Remove(topo.Index, topo.Length).TrimEnd(" "c, ";"c, ChrW(13), ChrW(10)) & " LIMIT " & topo.Groups(1).Value
        Return sql
    End Function
End Module
