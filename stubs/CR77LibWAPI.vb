' Stand-in for the maker's module CR77LibWAPI (Windows window calls): a module's window is the
' process started from the executable that CR_vModulo gives, found through /proc.
Public Module CR77LibWAPI

    ''' <summary>The ids of the running processes started from the executables of the modules that pTeste picks.</summary>
    Private Function ProcessosDoModulo(pTeste As Func(Of String, Boolean)) As List(Of Integer)
        Dim arquivos = CR77Lib.CR_vModulo.Where(Function(m) m.Exec <> "" AndAlso pTeste(m.Nome)).Select(Function(m) "/" & m.Exec.Replace("\", "/").Split("/"c).Last()).ToList()
        Dim ids As New List(Of Integer)
        If arquivos.Count = 0 Then Return ids
        For Each pasta In IO.Directory.GetDirectories("/proc")
            Try
                Dim linha = IO.File.ReadAllText(pasta & "/cmdline").Split(ChrW(0))
                If linha.Take(2).Any(Function(a) arquivos.Any(Function(f) a.EndsWith(f, StringComparison.OrdinalIgnoreCase))) Then ids.Add(CInt(IO.Path.GetFileName(pasta)))
            Catch ex As Exception
            End Try
        Next
        Return ids
    End Function

    Public Function CR_f76Executando(pNome As String) As Boolean
        Return ProcessosDoModulo(Function(n) n = pNome).Count > 0
    End Function

    Public Sub CR_sFechaModulo(pTitulo As String)
        For Each id In ProcessosDoModulo(Function(n) n.StartsWith(pTitulo))
            Try
                Process.GetProcessById(id).Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub
End Module
