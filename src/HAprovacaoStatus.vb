''' <summary>
''' The approval routines of the portal; the number is the Rotina column of WEB_APROVACAO_STATUS.
''' </summary>
Public Enum hTipoRotina
    h1DadosPessoaisDefFisico = 1
    h2DadosPessoaisEndereco
    h3DadosPessoaisFoto
    h4CurCurso
    h5CurEscolaridade
    h6CurExperiencia
    h7CurHistProfissional
    h8CurDivPalestras
    h9CurOutrasExper
    h10CurIdiomas
    h11ProgFerias
    h12ReqPessoal
    h13SolicMov
    h14SolicResc
    h15SolicVaga
    h16SolicAltSal
    h17SolicAltHor
    h18SolicADCMetas
    h19SolicAdto13
    h20SolicDepend
    h21SolicBenef
    h22SolicTrein
    h23DadosPessoaisEstCivil
End Enum

''' <summary>
''' One approval step, a row of WEB_APROVACAO_STATUS.
''' </summary>
Public Class HAprovacaoStatus
    Public Rotina As hTipoRotina
    Public Nivel As Integer
    Public NroReq As Long
    Public CodPessoaRequis As Long
    Public CodPessoaRequisitado As Long
    Public DataEnvio As Date
    Public CodPessoaAprov As Long
    Public DataAprov As String
    Public Notificacao As Integer
    Public RotinaDesc As String
End Class

''' <summary>
''' The steps that HCadAprovacaoStatus finds, in the order found; Item is zero-based.
''' </summary>
Public Class HAprovacoesStatus
    Private ReadOnly mItens As New List(Of HAprovacaoStatus)

    Public Sub Inclui(pItem As HAprovacaoStatus)
        mItens.Add(pItem)
    End Sub

    Public Function Item(pIndice As Integer) As HAprovacaoStatus
        Return mItens(pIndice)
    End Function
End Class
