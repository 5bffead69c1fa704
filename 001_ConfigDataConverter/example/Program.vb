' Converts a configuration document into a bus-node image.
' Arguments: document, output file [, acknowledge method [, stuff mode [, ETHDIAG fallback]]]
Module Program

    <STAThread>
    Sub Main(args() As String)
        Dim lConverter As New ConfigDataConverter.ConfigDataConverter()

        lConverter._ReadConfigData(args(0))
        Console.WriteLine("IsValid: " & lConverter.IsValid)
        Console.WriteLine("ETHDiag: " & lConverter.ETHDiag)
        Console.WriteLine("ErrMsg: " & lConverter.ErrMsg)
        ' _ValidateData parses the document again, so it needs a read that found paragraphs.
        If Not lConverter.IsValid Then Return

        Dim lbValid As Boolean = lConverter._ValidateData(
            Byte.Parse(If(args.Length > 2, args(2), "0")),
            Byte.Parse(If(args.Length > 3, args(3), "0")),
            If(args.Length > 4, args(4), "0"))
        Console.WriteLine("_ValidateData: " & lbValid)
        Console.WriteLine("ErrMsg: " & lConverter.ErrMsg)

        Console.WriteLine("_ToFile: " & lConverter._ToFile(args(1)))
        Console.WriteLine("ErrMsg: " & lConverter.ErrMsg)
    End Sub

End Module
