Module BuscarConfiguracaoGeral
    ''' <summary>
    ''' Loads each Descricao / Definicao row of tblConfiguracaoGeral into the setting of the same
    ''' name. Rows with no such setting are left alone; with no server or no table nothing changes.
    ''' </summary>
    Public Sub CarregarConfiguracoesTextBoxPDV()
        If My.Settings.Local_Servidor = "" Then Exit Sub
        Dim con As New SqlClient.SqlConnection("server = " & My.Settings.Local_Servidor & ";database = " & My.Settings.Nome_Banco & "; uid = " & My.Settings.Usuario_Banco & "; pwd = " & My.Settings.Senha_Banco)
        Dim Cmd As New SqlClient.SqlCommand("SELECT Descricao, Definicao FROM tblConfiguracaoGeral (NOLOCK)", con)
        Try
            con.Open()
            Dim dr As SqlClient.SqlDataReader = Cmd.ExecuteReader
            While dr.Read
                Dim configuracao As Configuration.SettingsProperty = My.Settings.Properties(dr("Descricao").ToString)
                If configuracao IsNot Nothing Then
                    My.Settings(configuracao.Name) = Convert.ChangeType(dr("Definicao").ToString, configuracao.PropertyType)
                End If
            End While
        Catch ex As Exception
        Finally
            con.Dispose()
        End Try
    End Sub
End Module
