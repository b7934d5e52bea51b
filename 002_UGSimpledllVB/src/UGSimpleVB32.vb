Imports System.Runtime.InteropServices

''' <summary>
''' Declares entry points into one native DLL at a fixed install path, binding Gwrite and Gread by
''' export ordinal and the other two by their own names.
''' </summary>
Module UGSimpleVB32

    ''' <summary>
    ''' Bound by export ordinal; a nonzero Gwrite return is treated as failure.
    ''' </summary>
    Public Declare Function Gwrite Lib "C:\Program Files\LQElectronics\UGSimple\UGSimpleAPI\LQUGSimple_s.dll" Alias "#100" _
    (ByVal address As Integer, ByVal SCPI As String) As Integer

    ''' <summary>
    ''' Uses ordinal 101, and since Declare has no charset modifier, the returned String is
    ''' marshaled as ANSI.
    ''' </summary>
    Public Declare Function Gread Lib "C:\Program Files\LQElectronics\UGSimple\UGSimpleAPI\LQUGSimple_s.dll" Alias "#101" _
    (ByVal address As Integer) As String

    ''' <summary>
    ''' With no Alias, it is bound by the export name GfindVB.
    ''' </summary>
    Public Declare Function GfindVB Lib "C:\Program Files\LQElectronics\UGSimple\UGSimpleAPI\LQUGSimple_s.dll" () As String

    ''' <summary>
    ''' Takes no device address, unlike Gwrite and Gread.
    ''' </summary>
    Public Declare Function GetFWVersion Lib "C:\Program Files\LQElectronics\UGSimple\UGSimpleAPI\LQUGSimple_s.dll" () As Double

End Module
