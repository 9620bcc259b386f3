' Stand-in for the maker's e-mail library HMailLlib: the send queue is the EMAIL_FILA table.
Namespace HMailLlib

    Public Class HMailLib
        Private ReadOnly mConexao As ADODB.Connection

        Public Sub New(pConexao As ADODB.Connection)
            mConexao = pConexao
        End Sub

        Public Sub AdicionarNaFilaEnvio(pCodEmpresa As String, pEstacao As Long, pNomeEmpresa As String, pPara As String, pAssunto As String, pCorpo As String, pPrioridade As Integer, pHtml As Boolean)
            mConexao.ExecuteParams("INSERT INTO EMAIL_FILA (emfEmpresa, emfEstacao, emfNomeEmpresa, emfPara, emfAssunto, emfCorpo, emfPrioridade, emfHtml, emfDataHora) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, NOW())",
                                   pCodEmpresa, pEstacao, pNomeEmpresa, pPara, pAssunto, pCorpo, pPrioridade, pHtml)
        End Sub
    End Class

End Namespace
