' Stand-in for the maker's security manager CRSegMgr80: a user of the USUARIO table.
Namespace CRSegMgr80

    Public Class Usuario
        Public Codigo As String
        ''' <summary>0 after a Busca that found the user, 1 otherwise.</summary>
        Public Retorno As Integer = 1
        Public AdmAtualizacoes As Integer

        Public Sub Busca(pBloqueia As Boolean)
            Dim rs = CR77Lib.Consulta("SELECT usuAdmAtualizacoes FROM USUARIO WHERE usuCodigo = @p0", Codigo)
            Retorno = If(rs.EOF, 1, 0)
            If Not rs.EOF Then AdmAtualizacoes = rs.Fields("usuAdmAtualizacoes").Value
        End Sub
    End Class

End Namespace
