Imports System.Runtime.InteropServices

Module FileVersion
    Public Structure TD_Versao
        Public Tamanho As Long
        Public Data As String
        Public VerArq As String
    End Structure

    Public VERSAO As TD_Versao

    ''' <summary>
    ''' dwSignature and dwStrucVersion, the first two DWORDs of a Windows VS_FIXEDFILEINFO block; a
    ''' match needs both, one right after the other.
    ''' </summary>
    Private Const VS_FFI_SIGNATURE As Integer = &HFEEF04BD
    Private Const VS_FFI_STRUCVERSION As Integer = &H10000

    ''' <summary>
    ''' "major.minor.build.revision" from the fixed version block of the file, or "" when it has none.
    ''' </summary>
    Public Function GetFileVersion(ByVal pArquivo As String) As String
        ' The whole file is read at once, and a missing or locked file throws here, since nothing
        ' in this function catches it.
        Dim bytes As Byte() = IO.File.ReadAllBytes(pArquivo)
        Dim tamanho As Integer = Marshal.SizeOf(GetType(VERINFO))
        ' Only offsets that are multiples of 4 are tried, and the last one tried still leaves room
        ' for a whole VERINFO; a file shorter than that skips the loop and gets "".
        For i As Integer = 0 To bytes.Length - tamanho Step 4
            If BitConverter.ToInt32(bytes, i) = VS_FFI_SIGNATURE AndAlso BitConverter.ToInt32(bytes, i + 4) = VS_FFI_STRUCVERSION Then
                ' Pinning keeps the array still while PtrToStructure copies from its address;
                ' Finally frees the pin even when Return leaves from inside Try.
                Dim hnd As GCHandle = GCHandle.Alloc(bytes, GCHandleType.Pinned)
                Try
                    Dim info As VERINFO = Marshal.PtrToStructure(hnd.AddrOfPinnedObject() + i, GetType(VERINFO))
                    Return info.nMSHi & "." & info.nMSLo & "." & info.nLSHi & "." & info.nLSLo
                Finally
                    hnd.Free()
                End Try
            End If
        Next
        Return ""
    End Function
End Module
