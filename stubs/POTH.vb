' Stand-in for the POTH telescope hub and the mount behind it, which can't be had here: a plain
' stand-in whose mount starts at RA 0 h, DEC 0 degrees and is at once where it is sent.
Namespace POTH
Public Class Telescope
    Public Property Connected As Boolean
    Public ReadOnly Property CanSetTracking As Boolean = True
    Public Property Tracking As Boolean
    ''' <summary>In hours.</summary>
    Public ReadOnly Property RightAscension As Double
    ''' <summary>In degrees.</summary>
    Public ReadOnly Property Declination As Double

    ''' <summary>
    ''' The synchronous slew: the mount is at RA, DEC when it returns.
    ''' </summary>
    Public Sub SlewToCoordinates(ByVal RA As Double, ByVal DEC As Double)
        _RightAscension = RA
        _Declination = DEC
    End Sub
End Class
End Namespace
