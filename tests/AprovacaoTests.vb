''' <summary>The program's own approval queries, NAV_CheckVersao and fGetDescRotina.</summary>
Public Class AprovacaoTests
    Inherits TesteSessao

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so this object and the constructor's rows are
    ''' fresh in every test.
    ''' </summary>
    Private ReadOnly Cad As New HCadAprovacaoStatus

    Public Sub New()
        Consulta("DELETE FROM WEB_APROVACAO_STATUS")
        ' Person 103 is the only one with '3' in the last column;
        ' SituacaoTresSaiMenosNasRotinas12e15 gives it open rows.
        Consulta("REPLACE INTO MATRICULA_EXTERNA VALUES (100, '1', '1'), (101, '11', '1'), (102, '12', '1'), (103, '13', '3')")
        ' Routine 4: person 100 waits at levels 1 and 2, person 101 at level 1; person 102 was approved.
        Linha(4, 1, 10, 100, 200, Nothing)
        Linha(4, 2, 10, 100, 201, Nothing)
        Linha(4, 1, 11, 101, 200, Nothing)
        Linha(4, 1, 12, 102, 200, Now)
    End Sub

    Private Sub Linha(pRotina As Integer, pNivel As Integer, pNroReq As Integer, pRequisitado As Integer, pAprov As Integer, pDataAprov As Object)
        Consulta("INSERT INTO WEB_APROVACAO_STATUS VALUES (@p0, @p1, @p2, 50, @p3, '2026-12-01', @p4, @p5, 2)", pRotina, pNivel, pNroReq, pRequisitado, pAprov, pDataAprov)
    End Sub

    <Fact>
    Public Sub ConsultasDaAprovacao()
        ' The key is routine, level, requester, requested person and request number: the approved
        ' row of 102 still matches, while no row has level 3.
        Assert.True(Cad.BuscaChave(4, 1, 50, 102, 12))
        Assert.False(Cad.BuscaChave(4, 3, 50, 100, 10))

        ' For approver 200 the open rows of 100 and 101 come back, and the approved row of 102
        ' does not, so a third item throws.
        Dim doAprovador = Cad.Busca(4, 200, 0, -1)
        Assert.Equal({100L, 101L}, {doAprovador.Item(0).CodPessoaRequisitado, doAprovador.Item(1).CodPessoaRequisitado})
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() doAprovador.Item(2))

        ' The six-argument search picks one row by its full key and fills in the routine's
        ' description and the send date.
        Dim um = Cad.Busca(4, 1, 200, 50, 100, 10)
        Assert.Equal(10, um.NroReq)
        Assert.Equal("Currículo - Curso", um.RotinaDesc)
        Assert.Equal(New Date(2026, 12, 1), um.DataEnvio)

        Assert.Equal(100, Cad.BuscaTodas(4, 200, 100).Item(0).CodPessoaRequisitado)

        Dim proximo = Cad.BuscaProximoAprovador(New HAprovacaoStatus With {.Rotina = 4, .CodPessoaRequis = 50}, 101, 11)
        Assert.Equal(11, proximo.NroReq)
    End Sub

    <Fact>
    Public Sub NivelAbertoAnteriorSeguraALinha()
        ' Approver 201 sees nothing while level 1 of person 100 is open; once that level is
        ' approved, the level-2 row shows.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() Cad.Busca(4, 201, 0, -1).Item(0))
        Consulta("UPDATE WEB_APROVACAO_STATUS SET DataAprov = NOW() WHERE Nivel = 1 AND CodPessoaRequisitado = 100")
        Assert.Equal(2, Cad.Busca(4, 201, 0, -1).Item(0).Nivel)
    End Sub

    <Fact>
    Public Sub SituacaoTresSaiMenosNasRotinas12e15()
        ' The open rows of person 103 leave the list of routine 4 empty but appear in routines 12
        ' and 15.
        For Each rotina In {4, 12, 15}
            Linha(rotina, 1, 20, 103, 200, Nothing)
        Next
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() Cad.Busca(4, 0, 103, -1).Item(0))
        Assert.Equal(hTipoRotina.h12ReqPessoal, Cad.Busca(12, 0, 103, -1).Item(0).Rotina)
        Assert.Equal(hTipoRotina.h15SolicVaga, Cad.Busca(15, 0, 103, -1).Item(0).Rotina)
    End Sub

    <Fact>
    Public Sub NotificaSoComAChaveExata()
        Dim status = Cad.Busca(4, 1, 200, 50, 100, 10)
        ' After notifying, the stored column reads 3; a changed request number no longer matches
        ' the key, so the second call leaves 3 in place.
        Cad.Notifica(status)
        Assert.Equal("3", Valor("SELECT Notificacao FROM WEB_APROVACAO_STATUS WHERE Nivel = 1 AND CodPessoaRequisitado = 100"))
        status.NroReq = 99
        status.Notificacao = 7
        Cad.Notifica(status)
        Assert.Equal("3", Valor("SELECT Notificacao FROM WEB_APROVACAO_STATUS WHERE Nivel = 1 AND CodPessoaRequisitado = 100"))
    End Sub

    <Fact>
    Public Sub DescricaoDaRotina()
        Assert.Equal("Alteração de Estado Civil", Cad.fGetDescRotina(hTipoRotina.h23DadosPessoaisEstCivil))
        Assert.Equal("", Cad.fGetDescRotina(24))
    End Sub

    <Fact>
    Public Sub CheckVersao()
        Dim exe = Pasta & "CRNav.exe"
        ' The navigator's own assembly is copied in as CRNav.exe with a fixed write time, so size,
        ' date (month first) and file version can be compared exactly.
        IO.File.Copy(GetType(fNavegadorTile).Assembly.Location, exe)
        IO.File.SetLastWriteTime(exe, New Date(2024, 3, 5, 14, 7, 9))
        Assert.True(CRNavLib.NAV_CheckVersao("CRNav.exe"))
        Assert.Equal(New IO.FileInfo(exe).Length, FileVersion.VERSAO.Tamanho)
        Assert.Equal("03/05/2024 14:07:09", FileVersion.VERSAO.Data)
        Assert.Equal("8.0.0.0", FileVersion.VERSAO.VerArq)
        Assert.False(CRNavLib.NAV_CheckVersao("Nenhum.exe"))
    End Sub
End Class
