''' <summary>
''' Named Long powers of ten, from one hundred up to ten to the eighteenth; the structure only
''' groups these constants.
''' </summary>
Public Structure Numbers
    Private dummy As Byte
    Public Const hd As Long = 100
    Public Const td As Long = 1000
    Public Const mio As Long = 1000000
    Public Const mrd As Long = 1000000000
    Public Const bio As Long = 1000000000000
    Public Const brd As Long = 1000000000000000
    Public Const trio As Long = 1000000000000000000
End Structure
