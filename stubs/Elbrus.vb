' Stand-in for the Elbrus plate solver, a program that can't be had here: a plain stand-in that
' finds no stars. Analyze takes the image as solved when the file at ImagePath is a FITS image.
Namespace Elbrus
Public Class ImageSolver
    Public Property EstimatedCoordinatesFrom As Integer
    Public Property SkyZone As Integer
    Public Property SkyWindowType As Integer
    Public Property ImagePath As String
    Public ReadOnly Property Solved As Boolean

    ''' <summary>
    ''' Solved is True when the file opens with the FITS card SIMPLE = T, False when it is missing
    ''' or does not.
    ''' </summary>
    Public Sub Analyze()
        Dim Card(79) As Byte
        _Solved = False
        If Not System.IO.File.Exists(ImagePath) Then Return
        Using Image As System.IO.FileStream = System.IO.File.OpenRead(ImagePath)
            If Image.Read(Card, 0, 80) < 80 Then Return
        End Using
        Dim Text As String = System.Text.Encoding.ASCII.GetString(Card)
        _Solved = Text.StartsWith("SIMPLE  =") AndAlso Text.Substring(10).Split("/"c)(0).Trim() = "T"
    End Sub
End Class
End Namespace
