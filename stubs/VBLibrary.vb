' Stand-in for the VB6 migration library VBLibrary: hands on to Microsoft.VisualBasic where it does the same.
Imports System.Globalization

Namespace VBLibrary

    Public Module VB6Methods
        ''' <summary>VB6's date format: hh counts 24 hours; mm after an hour is minutes, otherwise the month.</summary>
        Public Function Format6(pValor As Object, pFormato As String, pPrimeiroDiaSemana As Integer, pPrimeiraSemanaAno As Integer) As String
            Dim net As New Text.StringBuilder
            Dim aposHora As Boolean = False
            Dim i As Integer = 0
            Do While i < pFormato.Length
                Dim c = pFormato(i)
                Dim n = 1
                Do While i + n < pFormato.Length AndAlso Char.ToLower(pFormato(i + n)) = Char.ToLower(c)
                    n += 1
                Loop
                Dim token = pFormato.Substring(i, n)
                Select Case Char.ToLower(c)
                    Case "h"c
                        net.Append(token.ToUpper())
                        aposHora = True
                    Case "m"c
                        net.Append(If(aposHora, token.ToLower(), token.ToUpper()))
                        aposHora = False
                    Case "d"c, "y"c, "s"c
                        net.Append(token.ToLower())
                        aposHora = False
                    ' Unlike VB6 Format, n, w and q come here and print as literal text, not as
                    ' minutes, weekday, week of year or quarter.
                    Case Else
                        net.Append("'" & token & "'")
                End Select
                i += n
            Loop
            Return CDate(pValor).ToString(net.ToString(), CultureInfo.InvariantCulture)
        End Function

        Public Function FileDateTime6(pArquivo As String) As Date
            Return FileDateTime(pArquivo)
        End Function

        Public Function Dir6(pCaminho As String, pAtributos As FileAttribute) As String
            Return Dir(pCaminho, pAtributos)
        End Function

        Public Function MsgBox6(pTexto As Object, pEstilo As MsgBoxStyle, pTitulo As Object) As MsgBoxResult
            Return MsgBox(pTexto, pEstilo, pTitulo)
        End Function

        Public Sub Unload6(pForm As Form)
            pForm.Close()
        End Sub
    End Module

    Public Module VB6Support
        Public Function CloneArray6(Of T)(pArray As T(), pProfundo As Boolean) As T()
            Return If(pArray Is Nothing, Nothing, CType(pArray.Clone(), T()))
        End Function
    End Module

    Public Module VB6ArrayMethods
        Public Function UBound6(pArray As Array, pDimensao As Integer) As Integer
            Return UBound(pArray, pDimensao)
        End Function
    End Module

End Namespace
