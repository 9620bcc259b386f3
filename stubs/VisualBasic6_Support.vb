' Stand-in for the VB6 migration runtime VisualBasic6_Support: App6 from the program's assembly.
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace VisualBasic6_Support

    Public Module VB6Inicializacao
        ''' <summary>Fills App6 from the assembly that calls it, the program's.</summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Sub EnsureVB6LibraryInitialization()
            Dim versao = Assembly.GetCallingAssembly().GetName().Version
            App6.Major = versao.Major
            App6.Minor = versao.Minor
        End Sub
    End Module

    Public Module App6
        Public Major As Integer
        Public Minor As Integer
        Public HelpFile As String = ""
    End Module

End Namespace
