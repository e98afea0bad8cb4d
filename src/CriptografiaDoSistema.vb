''' <summary>
''' Cifra do arquivo de acesso ao banco de dados: cada valor vira uma linha de texto Base64 (AES
''' com a chave do sistema) e volta ao valor original em Descriptografar.
''' </summary>
Module CriptografiaDoSistema
    Dim chave As Byte() = Text.Encoding.UTF8.GetBytes("BackupBelsaRia:AcessoBancoDados!")
    Dim vetor As Byte() = Text.Encoding.UTF8.GetBytes("BelsaRia:Vetor16")

    Public Function CriptografarArquivo(texto As String) As String
        Dim dados As Byte() = Text.Encoding.UTF8.GetBytes(texto)
        Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            Return Convert.ToBase64String(aes.CreateEncryptor(chave, vetor).TransformFinalBlock(dados, 0, dados.Length))
        End Using
    End Function

    Public Function Descriptografar(texto As String) As String
        Dim dados As Byte() = Convert.FromBase64String(texto)
        Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            Return Text.Encoding.UTF8.GetString(aes.CreateDecryptor(chave, vetor).TransformFinalBlock(dados, 0, dados.Length))
        End Using
    End Function
End Module
