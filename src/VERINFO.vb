' Holds file version numbers in a layout for unmanaged marshalling, with two byte blocks
' marshalled as fixed 16-byte arrays, and can copy itself without sharing those arrays.
Imports System.Runtime.InteropServices

Friend Structure VERINFO
    Implements ICloneable

    Public strPad1 As Integer
    Public strPad2 As Integer
    Public nMSLo As Short
    Public nMSHi As Short
    Public nLSLo As Short
    Public nLSHi As Short
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16, ArraySubType:=UnmanagedType.U1)> _
    Public strPad3() As Byte
    Public FileOS As Integer
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=16, ArraySubType:=UnmanagedType.U1)> _
    Public strPad4() As Byte

    ''' <summary>
    ''' The argument is never read; this constructor only allocates the arrays, which the default
    ''' structure leaves as Nothing.
    ''' </summary>
    Public Sub New(ByVal dummyArg As Boolean)
        InitializeUDT()
    End Sub

    Public Sub InitializeUDT()
        ReDim strPad3(16)
        ReDim strPad4(16)
    End Sub

    ''' <summary>
    ''' Assigning Me copies the array references, so both arrays are replaced with CloneArray6
    ''' results.
    ''' </summary>
    Public Function Clone() As VERINFO
        Dim copia As VERINFO = Me
        copia.strPad3 = VBLibrary.VB6Support.CloneArray6(strPad3, False)
        copia.strPad4 = VBLibrary.VB6Support.CloneArray6(strPad4, False)
        Return copia
    End Function

    Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
        Return Clone()
    End Function
End Structure
