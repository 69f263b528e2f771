Namespace Compression.Zip
Public Module ZipCommons

    ''' <summary>
    ''' Members take implicit values 0, 1 and 2 in declaration order.
    ''' </summary>
    Public Enum ZipArchiveMode
        Read
        Create
        [Update]
    End Enum

    ''' <summary>
    ''' As above, reordering these members changes their numeric values.
    ''' </summary>
    Public Enum CompressionLevel
        Fastest
        NoCompression
        Optimal
    End Enum

End Module
End Namespace
