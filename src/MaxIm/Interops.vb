' Declares managed views of two COM automation interfaces and one enumeration, so that .NET code
' can drive a camera object and an image document object through IDispatch. Each member is invoked
' by its DispId, so these numbers, not the names or the order of declaration, must match the COM
' server. The TypeIdentifier and Guid attributes let these local declarations count as equivalent
' to the same types declared elsewhere. SaveFile takes its output format from ImageFormatType.
Namespace MaxIm
<Runtime.InteropServices.ComImport()>
<Runtime.InteropServices.TypeIdentifier()>
<Runtime.InteropServices.Guid("26819E04-F8BA-11D2-AA9C-444553540000")>
<Runtime.InteropServices.InterfaceType(
Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)>
Public Interface ICCDCamera
        <Runtime.InteropServices.DispId(4)>
        Property BinX() As Short
        <Runtime.InteropServices.DispId(5)>
        Property BinY() As Short
        <Runtime.InteropServices.DispId(10)>
        Property LinkEnabled() As Boolean
        <Runtime.InteropServices.DispId(19)>
        Property ImageReady() As Boolean
        <Runtime.InteropServices.DispId(28)>
        Property GuiderRunning() As Boolean
        <Runtime.InteropServices.DispId(132)>
        Property GuiderBinning() As Short
        ''' <summary>
        ''' Filter is marshaled as a VARIANT, so any COM-compatible value can be passed for it.
        ''' </summary>
        <Runtime.InteropServices.DispId(40)>
        <System.Runtime.CompilerServices.MethodImpl(
        System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)>
        Function Expose(ByVal Duration As Double,
            ByVal Light As Short,
            <Runtime.InteropServices.Optional()> <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Struct)> ByVal Filter As Object) As Boolean

        <Runtime.InteropServices.DispId(41)>
        <System.Runtime.CompilerServices.MethodImpl(
        System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)>
        Function GuiderExpose(ByVal Duration As Double) As Boolean
    End Interface
<Runtime.InteropServices.ComImport()>
<Runtime.InteropServices.TypeIdentifier()>
<Runtime.InteropServices.InterfaceType(
Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)>
<Runtime.InteropServices.Guid("B4955EC8-F7F2-11D2-AA9C-444553540000")>
Public Interface IDocument
    ''' <summary>
    ''' FilePath and the two trailing options are passed as VARIANTs. SizeFormat and CompressionType
    ''' default to Nothing when the caller leaves them out.
    ''' </summary>
    <Runtime.InteropServices.DispId(10)>
    <System.Runtime.CompilerServices.MethodImpl(
    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)>
    Sub SaveFile(<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Struct)> ByVal FilePath As Object, ByVal FileFormat As ImageFormatType, ByVal AutoStretch As Boolean, <Runtime.InteropServices.Optional()> <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Struct)> Optional ByVal SizeFormat As Object = Nothing, <Runtime.InteropServices.Optional()> <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.Struct)> Optional ByVal CompressionType As Object = Nothing)

    <Runtime.InteropServices.DispId(69)>
    <System.Runtime.CompilerServices.MethodImpl(
    System.Runtime.CompilerServices.MethodImplOptions.PreserveSig)>
    Function Close() As Boolean
End Interface

''' <summary>
''' Members cross to COM as their integer values, so each value must keep matching the COM
''' enumeration named in TypeIdentifier. Renaming a member is harmless, but renumbering one is not.
''' </summary>
<Runtime.InteropServices.TypeIdentifier("b4955ec7-f7f2-11d2-aa9c-444553540000", "MaxIm.ImageFormatType")>
<Runtime.InteropServices.Guid("FFC978DF-99C6-4A3B-A9CD-4FE84E646478")>
Public Enum ImageFormatType As Integer
    mxSBIGType3 = 0
    mxSBIGST4 = 1
    mxPCLynxx = 2
    mxFITS = 3
    mxRAW = 4
    mxTIFF = 5
    mxJPEG = 6
    mxPNG = 7
    mxBMP = 8
End Enum
End Namespace
