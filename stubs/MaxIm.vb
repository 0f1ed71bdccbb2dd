' Stand-in for MaxIm DL, the camera control program, and its camera, which can't be had here: a
' plain stand-in that lets PerfectSlew run. It takes no real picture: an exposure makes a document
' whose FITS header records that exposure.
Namespace MaxIm
Public Class Application
    Public Sub New()
        CCDCamera = New CCDCamera(Me)
    End Sub

    Public ReadOnly Property CCDCamera As CCDCamera
    Public Property TelescopeConnected As Boolean
    Public Property CurrentDocument As Document
End Class

Public Class CCDCamera
    Implements ICCDCamera
    Private App As Application

    Friend Sub New(ByVal Owner As Application)
        App = Owner
    End Sub

    Public Property BinX As Short Implements ICCDCamera.BinX
    Public Property BinY As Short Implements ICCDCamera.BinY
    Public Property LinkEnabled As Boolean Implements ICCDCamera.LinkEnabled
    Public Property ImageReady As Boolean Implements ICCDCamera.ImageReady
    Public Property GuiderRunning As Boolean Implements ICCDCamera.GuiderRunning
    Public Property GuiderBinning As Short Implements ICCDCamera.GuiderBinning

    ''' <summary>
    ''' The image of this exposure becomes the application's current document, then ImageReady is set.
    ''' </summary>
    Public Function Expose(ByVal Duration As Double, ByVal Light As Short, ByVal Filter As Object) As Boolean Implements ICCDCamera.Expose
        ImageReady = False
        App.CurrentDocument = New Document(App, Duration, BinX, BinY, Filter)
        ImageReady = True
        Return True
    End Function

    ''' <summary>
    ''' The guider's image becomes the current document; the guider has stopped when this returns.
    ''' </summary>
    Public Function GuiderExpose(ByVal Duration As Double) As Boolean Implements ICCDCamera.GuiderExpose
        GuiderRunning = True
        App.CurrentDocument = New Document(App, Duration, GuiderBinning, GuiderBinning, Nothing)
        GuiderRunning = False
        Return True
    End Function
End Class

Public Class Document
    Implements IDocument
    Private App As Application
    Private Header As String

    Friend Sub New(ByVal Owner As Application, ByVal Duration As Double, ByVal XBinning As Short, ByVal YBinning As Short, ByVal Filter As Object)
        App = Owner
        Header = Card("SIMPLE", "T") & Card("BITPIX", 16) & Card("NAXIS", 0) & Card("EXPTIME", Duration) &
            Card("XBINNING", XBinning) & Card("YBINNING", YBinning)
        If Filter IsNot Nothing Then Header &= Card("FILTER", Filter)
        Header &= "END".PadRight(80)
    End Sub

    ''' <summary>
    ''' Writes the image as a FITS file of its header alone, in one block of 2880 bytes.
    ''' </summary>
    Public Sub SaveFile(ByVal FilePath As Object, ByVal FileFormat As ImageFormatType, ByVal AutoStretch As Boolean, Optional ByVal SizeFormat As Object = Nothing, Optional ByVal CompressionType As Object = Nothing) Implements IDocument.SaveFile
        If FileFormat <> ImageFormatType.mxFITS Then Throw New NotSupportedException("Only FITS files are written")
        System.IO.File.WriteAllText(CStr(FilePath), Header.PadRight(2880), System.Text.Encoding.ASCII)
    End Sub

    Public Function Close() As Boolean Implements IDocument.Close
        If App.CurrentDocument Is Me Then App.CurrentDocument = Nothing
        Return True
    End Function

    ' One 80-character header card, its value right-justified to column 30.
    Private Shared Function Card(ByVal Keyword As String, ByVal Value As Object) As String
        Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0,-8}= {1,20}", Keyword, Value).PadRight(80)
    End Function
End Class
End Namespace
