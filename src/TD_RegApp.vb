''' <summary>
''' One entry of CRNavLib.REGAPP: a module as the navigator lists it.
''' </summary>
Public Structure TD_RegApp
    Public Titulo As String
    Public NroModulo As Integer
    Public Liberado As Boolean
    Public Ativo As Boolean
End Structure
