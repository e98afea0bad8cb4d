' Builds a per-machine identifier for a new row in the table named by the caller, counting that
' machine's rows and stepping upward until no existing row holds the candidate. The identifier is
' left in Codigo_Id_Unico and the call time in DataHoraAtualizacao, while the Boolean result only
' reports success, so callers read these module fields after calling.
Imports System.Data.SqlClient
Module Mod_Gerar_Id_Unico
    Dim con As SqlConnection
    Dim adpt As SqlDataAdapter
    Dim tabela As DataTable
    Dim Cmd As SqlCommand
    Dim dr As SqlDataReader
    Dim incluindo As Boolean
    Dim strCmdSalvar As String
    Dim verificaoSenha As String
    Dim resultado As MsgBoxResult
    Dim strCon As String = "server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco & ""

    Dim qtdRetorno As String

    Dim nomePc As String = Environment.MachineName
    Dim numeroPadrao As String = "5"
    Dim CodCaixa As String = My.Settings.NumCadCaixa
    Public IncluirNomePc As String = nomePc
    Dim StatusCupom As String = "Nova"

    Public Codigo_Id_Unico As String
    Public DataHoraAtualizacao As String = ""
    Public Function gerar_Id_Unica(ByVal tabela) As Object

        ' Set before any database work, so it changes even when the call fails.
        DataHoraAtualizacao = Now.ToString("yyyyMMdd HH:mm:ss.fff")

        ' With three rows for this machine and a register code of "2", this gives 4, so the
        ' identifier becomes "5" & "2" & "4" = "524".
        Dim checar_numero As String = "SELECT count(*) + 1 as numero FROM " & tabela & "
            WHERE nomePc = @nomePc"

        con = New SqlConnection(strCon)
        Cmd = New SqlCommand(checar_numero, con)
        Cmd.Parameters.AddWithValue("@nomePc", nomePc)
        Try
            con.Open()
            dr = Cmd.ExecuteReader()
            If dr.Read Then
                qtdRetorno = dr("numero").ToString
                Codigo_Id_Unico = numeroPadrao & CodCaixa & qtdRetorno
            End If
            dr.Close()
            ' After a row was deleted the count can fall on a number still in use: the next free one is taken.
            Cmd.CommandText = "SELECT count(*) FROM " & tabela & " WHERE nomePc = @nomePc AND IdUnica = @IdUnica"
            Cmd.Parameters.AddWithValue("@IdUnica", Codigo_Id_Unico)
            While Cmd.ExecuteScalar() > 0
                ' The text count is converted to a number, so "4" becomes 5 here.
                qtdRetorno = qtdRetorno + 1
                Codigo_Id_Unico = numeroPadrao & CodCaixa & qtdRetorno
                Cmd.Parameters("@IdUnica").Value = Codigo_Id_Unico
            End While
        Catch ex As Exception
            ' Any failure leaves Codigo_Id_Unico holding a partial or earlier value, so callers
            ' must check the result.
            Return False
        Finally
            con.Dispose()
        End Try
        Return True
    End Function


End Module
