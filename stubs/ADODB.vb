' Stand-in for the ADODB COM library (Connection, Recordset): hands on to MySqlConnector against MariaDB.
Imports MySqlConnector

Namespace ADODB

    Public Class Connection
        Private mConexao As MySqlConnection

        Public Sub Open(pStrConexao As String)
            mConexao = New MySqlConnection(pStrConexao)
            mConexao.Open()
        End Sub

        ''' <summary>Runs the statement and gives its rows; one statement at a time, whatever the thread.</summary>
        Public Function Execute(pSQL As String, Optional ByRef pAfetados As Object = Nothing, Optional pOpcoes As Integer = -1) As Recordset
            ' pAfetados is never set and pOpcoes is ignored here, while ADODB's Execute reports
            ' the affected count through RecordsAffected.
            Return ExecuteParams(pSQL)
        End Function

        ''' <summary>For the stand-ins' own SQL: @p0, @p1… take the values in order.</summary>
        Friend Function ExecuteParams(pSQL As String, ParamArray pValores() As Object) As Recordset
            SyncLock Me
                Using cmd As New MySqlCommand(pSQL, mConexao)
                    For i As Integer = 0 To pValores.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, pValores(i))
                    Next
                    Dim tabela As New DataTable
                    Using leitor = cmd.ExecuteReader()
                        If leitor.FieldCount > 0 Then tabela.Load(leitor)
                    End Using
                    Return New Recordset(tabela)
                End Using
            End SyncLock
        End Function

        Public Sub Close()
            If mConexao IsNot Nothing Then mConexao.Close()
        End Sub
    End Class

    Public Class Recordset
        Private ReadOnly mTabela As DataTable
        Private mPosicao As Integer

        Friend Sub New(pTabela As DataTable)
            mTabela = pTabela
        End Sub

        Public ReadOnly Property EOF As Boolean
            Get
                Return mPosicao >= mTabela.Rows.Count
            End Get
        End Property

        Public Function Fields(pNome As Object) As Field
            Return New Field(mTabela.Rows(mPosicao)(pNome))
        End Function

        ''' <summary>
        ''' ADODB raises an error on MoveNext once EOF is true; this stub only advances the
        ''' position.
        ''' </summary>
        Public Sub MoveNext()
            mPosicao += 1
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Field
        Public ReadOnly Value As Object

        Friend Sub New(pValor As Object)
            Value = pValor
        End Sub
    End Class

End Namespace
