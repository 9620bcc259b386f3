' Stand-in for the maker's registry manager CRRegMgr80: hands on to Microsoft.Win32.Registry (files under Mono).
Imports Microsoft.Win32

Namespace CRRegMgr80

    Public Enum crEnumTipoHKEY
        CR_HKCU = 1
        CR_HKLM = 2
    End Enum

    Public Class CRRegistry
        Public CR_HKEY As crEnumTipoHKEY
        Public CR_PermanentKey As String
        Public CR_SubKey As String

        Private Function Chave(pSecao As String) As RegistryKey
            Dim raiz = If(CR_HKEY = crEnumTipoHKEY.CR_HKLM, Registry.LocalMachine, Registry.CurrentUser)
            Return raiz.CreateSubKey(CR_PermanentKey & "\" & CR_SubKey & "\" & pSecao)
        End Function

        Public Function CR_LeValor(pSecao As String, pNome As String) As String
            Using k = Chave(pSecao)
                Return "" & k.GetValue(pNome, "")
            End Using
        End Function

        ''' <summary>0 when written, 1 on failure.</summary>
        Public Function CR_GravaValor(pSecao As String, pNome As String, pValor As String) As Short
            Try
                Using k = Chave(pSecao)
                    k.SetValue(pNome, pValor)
                End Using
                Return 0
            Catch ex As Exception
                Return 1
            End Try
        End Function
    End Class

End Namespace
