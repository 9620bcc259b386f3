' Stand-in for the maker's module CR77Email: queues its messages through HMailLlib.
Public Module CR77Email
    Public Const CR_EMAIL_AVISOS_SISTEMA As Integer = 9

    ''' <summary>Type 9: the pending system-change notices, to the logged-in user.</summary>
    Public Sub CR_s77EnviaEmail(pForm As Form, pCodPessoa As Long, pRotina As Integer, pTipo As Integer, pAnexa As Boolean, pAssunto As String, pTexto As String)
        If pTipo <> CR_EMAIL_AVISOS_SISTEMA Then Exit Sub
        Try
            Dim corpo As String = "<p>Alterações no sistema:</p><ul>"
            Dim rs = CR77Lib.Consulta("SELECT avsDescricao FROM AVISO_SISTEMA WHERE avsVisto = 0 ORDER BY avsCodigo")
            Do While Not rs.EOF
                corpo &= "<li>" & rs.Fields("avsDescricao").Value & "</li>"
                rs.MoveNext()
            Loop
            Dim para = CR77Lib.Valor("SELECT usuEmail FROM USUARIO WHERE usuCodigo = @p0", HSIS.UsrNome)
            Call New HMailLlib.HMailLib(HSIS.BDConexao).AdicionarNaFilaEnvio(HSIS.CodEmpresa, HSIS.NroEstacao, "", para, "Alterações no sistema", corpo & "</ul>", 5, True)
        Catch ex As Exception
        End Try
    End Sub
End Module
