' Runs the converter through Mono's WebBrowser control with MONO_BROWSER_ENGINE=webkit, which
' loads the engine stand-in from stubs/mono-webkit.
Public Class ConfigDataConverterTests

    ' Replacement has three columns, so every row that is checked against it has three values.
    Private Shared ReadOnly _FullDocument As String() = {
        "[ETHDIAG] 12", "[R_MODULE] 101 102 103 0", "[S_MODULE] 201 202 203 0", "[M_PARAM] 1 2 3",
        "[PLH_Use] 1 1 0", "[PLH_InLen] 2 4 0", "[PLH_OuLen] 2 2 0", "[PLH_DiaLen] 1 1 0",
        "[Deactivation] 0 1 0", "[Replacement] 4 4 2", "[Rep_In] 1 2 3", "[Rep_Ou] 4 5 6",
        "[Rep_Dia] 7 8 9", "[Deact_In] 11 12 13", "[Deact_Ou] 14 15 16", "[Deact_Di] 17 18 19",
        "[Deact_Pa] 20 21 22", "[S_Br_Num] 3 2 0 4", "[S_Br_Adr] 0 0 0 0", "[Easy] 1",
        "[PHSLA] 1 2 3", "[PHSLB] 4 5 6", "[PHSLC] 7 8 9", "[PHSLD] 10 11 12",
        "[PHBLIA] 21 22 23", "[PHBLIB] 24 25 26", "[PHBLIC] 27 28 29", "[PHBLID] 30 31 32",
        "[PHBLOA] 41 42 43", "[PHBLOB] 44 45 46", "[PHBLOC] 47 48 49", "[PHBLOD] 50 51 52"}

    ' Writes each line as one paragraph of an HTML document and returns its path. The heading
    ' before them must not be read, since only paragraphs are searched.
    Private Shared Function _WriteDocument(pParagraphs As IEnumerable(Of String)) As String
        Dim lsPath As String = Path.GetTempFileName()
        File.WriteAllText(lsPath, "<html><body><h1>[ETHDIAG] 99</h1>" &
                          String.Concat(pParagraphs.Select(Function(p) "<p>" & p & "</p>" & vbLf)) &
                          "</body></html>")
        Return lsPath
    End Function

    Private Shared Function _Read(pParagraphs As IEnumerable(Of String)) As ConfigDataConverter
        Dim lConverter As New ConfigDataConverter()
        lConverter._ReadConfigData(_WriteDocument(pParagraphs))
        Return lConverter
    End Function

    <Fact>
    Public Sub ReadingTakesEthDiagFromTheParagraphs()
        Dim lConverter = _Read(_FullDocument)

        Assert.True(lConverter.IsValid)
        Assert.Equal("12", lConverter.ETHDiag)
        Assert.Equal(String.Empty, lConverter.ErrMsg)
    End Sub

    <Fact>
    Public Sub ReadingADocumentWithoutParagraphsIsInvalid()
        Dim lConverter = _Read({})

        Assert.False(lConverter.IsValid)
        Assert.Equal("invalid file content!", lConverter.ErrMsg)
    End Sub

    <Fact>
    Public Sub AValidatedDocumentIsWrittenAsItsImage()
        Dim lConverter = _Read(_FullDocument)
        Dim lsImage As String = Path.GetTempFileName()

        Assert.True(lConverter._ValidateData(3, 1, "7"))
        Assert.True(lConverter._ToFile(lsImage))

        Dim lab() As Byte = File.ReadAllBytes(lsImage)
        Assert.Equal(2137, lab.Length)
        ' _RealProductCode starts with the fixed code, then the document's values.
        Assert.Equal(&HDCCD, BitConverter.ToUInt16(lab, 4))
        Assert.Equal(101, BitConverter.ToUInt16(lab, 6))
        ' _RepDataLen(3) holds the last Rep_ column (Cin, Cou, CDia), and (4) is cleared.
        Assert.Equal({3, 6, 9, 0, 0, 0, 0, 0}, lab.Skip(708 + 3 * 4).Take(8).Select(Function(b) CInt(b)))
        ' _DeactDataLen(2) holds the last Deact_ column (Cin, Cou, CDia, CPa).
        Assert.Equal({13, 16, 19, 22, 0}, lab.Skip(964 + 2 * 4).Take(5).Select(Function(b) CInt(b)))
        ' _StoBrunch: counts 4, 2, 0, 4 at addresses 0, 5, 0, 7.
        Assert.Equal({4, 0, 2, 5, 0, 0, 4, 7}, {0, 1, 4, 5, 8, 9, 12, 13}.Select(Function(i) CInt(lab(1348 + i))))
        ' The document's ETHDIAG wins over the fallback, followed by _AckDiag and _StuffMode.
        Assert.Equal({12, 3, 1}, lab.Skip(2133).Take(3).Select(Function(b) CInt(b)))
    End Sub

    <Fact>
    Public Sub TheFallbackEthDiagIsUsedWhenTheDocumentHasNone()
        Dim lConverter = _Read(_FullDocument.Skip(1))
        Dim lsImage As String = Path.GetTempFileName()

        Assert.True(lConverter._ValidateData(0, 0, "7"))
        Assert.True(lConverter._ToFile(lsImage))
        Assert.Equal(7, File.ReadAllBytes(lsImage)(2133))
    End Sub

    <Theory>
    <InlineData("[Easy] 1", "")>
    <InlineData("[Rep_Ou] 4 5 6", "[Rep_Ou] 4 5")>
    <InlineData("[Deact_Pa] 20 21 22", "[Deact_Pa] 20 21 22 23")>
    <InlineData("[S_Br_Adr] 0 0 0 0", "[S_Br_Adr] 0 0 0")>
    <InlineData("[PHBLOD] 50 51 52", "[PHBLOD] 50 51")>
    Public Sub AMissingOrMisSizedTableIsNotFound(pLine As String, pReplacement As String)
        Dim lConverter = _Read(_FullDocument.Select(Function(l) If(l = pLine, pReplacement, l)))

        Assert.False(lConverter._ValidateData(0, 0, "0"))
        Assert.Equal("Parameter not found!", lConverter.ErrMsg)
    End Sub

    <Fact>
    Public Sub AFailedWriteIsReportedAndLeavesNoImage()
        Dim lConverter = _Read(_FullDocument)
        lConverter._ValidateData(0, 0, "0")

        Assert.False(lConverter._ToFile(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "image.bin")))
        Assert.NotEqual(String.Empty, lConverter.ErrMsg)

        ' A record that was never validated has no Rep_ entries, so writing stops part way.
        Dim lsImage As String = Path.GetTempFileName()
        Assert.False(_Read(_FullDocument)._ToFile(lsImage))
        Assert.False(File.Exists(lsImage))
    End Sub

End Class
