' Turns a configuration file whose parameters sit in HTML paragraphs into a fixed-layout binary
' image. _ReadConfigData loads the paragraphs through a WebBrowser document and records the
' ETHDIAG value and the file path. _ValidateData then reloads the paragraphs from that path and
' copies each bracketed parameter into the arrays of mBusNodeConfig. _ToFile writes that structure
' field by field with a BinaryWriter. The calls must come in that order, and failures mostly
' surface through ErrMsg and the Boolean results, though file reading and number parsing in the
' first two steps throw instead.
Imports System.Windows.Forms
Imports System.IO
Imports System

Public Class ConfigDataConverter

    '  *************************** members  ***************************
    Private mBusNodeConfig As FramedBNKP = New FramedBNKP()

    '  ****************************** errors messages  ***************************
    Private Const _INPUT_FILE_NOT_SPECIFIED As String = "configuration file not specied!"
    Private Const _CONFIG_DATA_INVALID = "invalid file content!"
    Private Const _PARAM_NOT_FOUND As String = "Parameter not found!"
    '  ************************** standard param names  ***************************
    Private mConfigFile As String = ""
    ''' <summary>
    ''' Paragraph (P) elements of the last loaded file. _GetParam searches only this collection, so
    ''' it must be loaded before any parameter lookup.
    ''' </summary>
    Private mSelectedTags As HtmlElementCollection
    '  *************************** so-called public members  ***************************
    Private mErrMsg As String = String.Empty
    Private mETHDiag As String = String.Empty
    ''' <summary>
    ''' Becomes True once a file with at least one paragraph is read; nothing in the class sets it
    ''' back to False.
    ''' </summary>
    Private mValiDocument As Boolean = False
    '  ------------------- class props declarations -------------------------
    Public ReadOnly Property ErrMsg As String
        Get
            Return (mErrMsg)
        End Get
    End Property ' ErrMsg - property


    Public ReadOnly Property ETHDiag As String
        Get
            Return (mETHDiag)
        End Get
    End Property 'ETHDIAG - property

    Public ReadOnly Property IsValid As Boolean
        Get
            Return (mValiDocument)
        End Get
    End Property 'IsValid - property

    '-------------------------------------------------------------------------
    Public Sub New()
        ' Until _ReadConfigData runs, ErrMsg reports that no file was given.
        mErrMsg = _INPUT_FILE_NOT_SPECIFIED
    End Sub 'New


    ''' <summary>
    ''' Reads the whole file as text and lets a WebBrowser parse it as HTML, then returns its P
    ''' elements, or Nothing when the lookup throws. File errors from StreamReader are not caught
    ''' and reach the caller. WebBrowser is an ActiveX control, so this must run on a
    ''' single-threaded apartment thread.
    ''' </summary>
    Private Function _GetHtMLTags(pConfigFileName As String) As HtmlElementCollection

        '/// open as FILE
        Dim lsContentFile As String = String.Empty
        Dim lsrReader As StreamReader = New StreamReader(pConfigFileName)
        lsContentFile = lsrReader.ReadToEnd()
        lsrReader.Close()

        '/// create Browser instance and write stream content to instance

        Dim frmBrowser As WebBrowser = New WebBrowser()
        ' Navigating to about:blank gives the control a Document. OpenNew(False) starts a fresh
        ' document in it, and Write places the file text there so the HTML parser builds elements
        ' from it.
        frmBrowser.Navigate("about:blank")
        frmBrowser.Document.OpenNew(False)
        frmBrowser.Document.Write(lsContentFile)
        frmBrowser.Refresh()

        '/// 
        Dim doc As HtmlDocument = frmBrowser.Document
        Dim lHTMLElements As HtmlElementCollection
        Try
            ' Any exception here yields Nothing, which _ReadConfigData reports as invalid content.
            ' A file with no paragraphs yields an empty collection instead, which is reported the
            ' same way.
            lHTMLElements = doc.GetElementsByTagName("P")
        Catch exe As Exception
            lHTMLElements = Nothing
        End Try
        '/// 
        Return (lHTMLElements)
    End Function '_GetHtMLTags - class method


    ''' <summary>
    ''' Clears ErrMsg, then loads the paragraphs. Nothing or zero paragraphs sets the
    ''' invalid-content message; otherwise it marks the document valid and remembers ETHDIAG and the
    ''' path for _ValidateData. Callers read ErrMsg and IsValid afterwards, since nothing is
    ''' returned.
    ''' </summary>
    Public Sub _ReadConfigData(pConfigFileName As String)

        mErrMsg = String.Empty
        mSelectedTags = _GetHtMLTags(pConfigFileName)
        If (mSelectedTags Is Nothing) Then
            '/// invalid file content!
            mErrMsg = _CONFIG_DATA_INVALID
        ElseIf (mSelectedTags.Count > 0) Then
            '/// get ETHDIAG
            mValiDocument = True
            ' An absent ETHDIAG gives an empty string here, which makes _ValidateData fall back on
            ' its pETHDiag argument.
            mETHDiag = _GetParam("ETHDIAG")
            mConfigFile = pConfigFileName
        Else
            '/// invalid file content!
            mErrMsg = _CONFIG_DATA_INVALID
        End If

    End Sub 'ReadConfigData - class method

    ''' <summary>
    ''' Returns the trimmed text after the first ']' of the first paragraph whose text contains
    ''' '[NAME]'. Example: a paragraph '[r_module] 10 20 30' answers 'R_MODULE' with '10 20 30'.
    ''' Returns an empty string when no paragraph matches, which callers treat as a missing
    ''' parameter.
    ''' </summary>
    Private Function _GetParam(pParamName As String) As String
        Dim lsResult As String = String.Empty

        For Each lHTMLElement As HtmlElement In mSelectedTags
            ' Both sides are upper-cased, so tag case in the file does not matter. The closing
            ' bracket requires the whole name, so 'PHSLA' does not match a paragraph tagged
            ' '[PHSLAB]'.
            If (lHTMLElement.InnerText.ToUpper().Contains("[" + pParamName.ToUpper() + "]")) Then

                '# initialize result
                Try
                    ' The match guarantees at least one ']', so index 1 exists. On an exception
                    ' the message goes to ErrMsg and the empty result reads as not found.
                    lsResult = lHTMLElement.InnerText.Trim().Split("]")(1).Trim()
                    Exit For
                Catch exe As Exception
                    mErrMsg = exe.Message
                    lsResult = String.Empty
                    Exit For
                End Try

            End If
        Next lHTMLElement

        Return (lsResult)
    End Function 'GetParam - class method

    ''' <summary>
    ''' Fills mBusNodeConfig from the loaded file's parameters in a fixed order and returns True
    ''' when every section was present and sized right. A missing section sets ErrMsg to the
    ''' not-found message and returns False at once, leaving the sections before it already written.
    ''' Byte.Parse and UInt16.Parse are not guarded, so a non-numeric or out-of-range token throws
    ''' out of this method.
    ''' </summary>
    Public Function _ValidateData(
         pAcknowlegdemethode As Byte,
         pStuffMode As Byte,
         pETHDiag As String
        ) As Boolean


        ' Reloads the paragraphs from the path stored by _ReadConfigData, which stays empty until
        ' a read there succeeds.
        mSelectedTags = _GetHtMLTags(mConfigFile)
        ' /// get ETHDIAG
        If (mETHDiag = String.Empty) Then
            ' The ETHDIAG from the file wins, and the argument is used only when the file had
            ' none. Either one must parse as a byte (0 to 255).
            mBusNodeConfig.BNKP._Len = Byte.Parse(pETHDiag)
        Else
            mBusNodeConfig.BNKP._Len = Byte.Parse(mETHDiag)
        End If

        mBusNodeConfig.BNKP._AckDiag = pAcknowlegdemethode
        mBusNodeConfig.BNKP._StuffMode = pStuffMode

        Dim lNumbColumn As Integer = 0
        '
        ' configuration paramters 
        '
        Dim liModuleParameterMaxPar As Integer

        Dim lsParamterName As String = "R_MODULE"
        Dim lsParamValue As String = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        ' Values are split on single spaces, so two spaces in a row give an empty token. The Parse
        ' calls reject that empty token with a FormatException.
        Dim lsTokens() As String = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        Dim lusProductCode As UInt16 = &HDCCD
        ' Slot 0 always holds the constant code, and the file's tokens fill from slot 1 on.
        mBusNodeConfig.BNKP.BNKP._RealProductCode(0) = lusProductCode
        ' # move values
        For indx As Integer = 0 To lNumbColumn - 2
            ' The loop stops at the second-to-last token, so n tokens fill slots 1 to n-1.
            ' Example: '10 20 30' gives &HDCCD, 10, 20.
            mBusNodeConfig.BNKP.BNKP._RealProductCode(indx + 1) = UInt16.Parse(lsTokens(indx))
        Next indx


        lsParamterName = "S_MODULE"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        ' S_MODULE is packed the same way as R_MODULE: the same constant goes in slot 0 and its
        ' last token is likewise not copied.
        mBusNodeConfig.BNKP.BNKP._StoredUserProductCode(0) = lusProductCode
        For indx As Integer = 0 To lNumbColumn - 2
            mBusNodeConfig.BNKP.BNKP._StoredUserProductCode(indx + 1) = UInt16.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "M_PARAM"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        ' Tokens map one-to-one from slot 0, with no offset. Entries past the token count are left
        ' as they were.
        liModuleParameterMaxPar = lsTokens.Length
        For indx As Integer = 0 To liModuleParameterMaxPar - 1
            mBusNodeConfig.BNKP.BNKP._ModuleParameter(indx) = Byte.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "PLH_Use"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._PlaceHolderInUse(indx) = Byte.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "PLH_InLen"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseInputLength(indx) = Byte.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "PLH_OuLen"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseOutputLength(indx) = Byte.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "PLH_DiaLen"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseDiagnosticLength(indx) = Byte.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "Deactivation"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        lNumbColumn = lsTokens.Length
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._Deactivation(indx) = Byte.Parse(lsTokens(indx))
        Next indx

        lsParamterName = "Replacement"
        lsParamValue = _GetParam(lsParamterName)
        If (lsParamValue = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        lsTokens = (lsParamValue).Split(" ")
        ' The Replacement token count is the last value given to lNumbColumn. Every length check
        ' below (Rep_*, Deact_*, PHSL*, PHBLI*, PHBLO*) compares against it, so those lists must
        ' have exactly as many tokens as Replacement.
        lNumbColumn = lsTokens.Length
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._Replace(indx) = Byte.Parse(lsTokens(indx))
        Next indx
        ' # special packing

        Dim lsReplcIn() As String = _GetParam("Rep_In").Split(" ")
        Dim lsReplcOu() As String = _GetParam("Rep_Ou").Split(" ")
        Dim lsReplcDia() As String = _GetParam("Rep_Dia").Split(" ")


        ' A missing Rep_* parameter splits into a single empty token, so this length test catches
        ' it. The exception is when Replacement has one token; then Byte.Parse fails on the empty
        ' string instead.
        If (
             (lsReplcDia.Length <> lNumbColumn) Or
             (lsReplcIn.Length <> lNumbColumn) Or
             (lsReplcOu.Length <> lNumbColumn)
            ) Then

            mErrMsg = _PARAM_NOT_FOUND
            Return False

        Else

            Dim lobjReplDataLen As ReplaceDataLen
            lobjReplDataLen = New ReplaceDataLen()
            lobjReplDataLen._CDia = 0
            lobjReplDataLen._Cin = 0
            lobjReplDataLen._Cou = 0
            ' _RepDataLen is shifted by one like the product codes: slot 0 is an all-zero entry
            ' and column i goes to slot i+1. Example with 3 columns: slot 0 is zero, slots 1 to 3
            ' come from the file, and slots 4 to 63 are zero.
            mBusNodeConfig.BNKP.BNKP._RepDataLen(0) = lobjReplDataLen


            For indx As Integer = 0 To lNumbColumn - 1
                lobjReplDataLen = New ReplaceDataLen()
                lobjReplDataLen._CDia = Byte.Parse(lsReplcDia(indx))
                lobjReplDataLen._Cin = Byte.Parse(lsReplcIn(indx))
                lobjReplDataLen._Cou = Byte.Parse(lsReplcOu(indx))
                mBusNodeConfig.BNKP.BNKP._RepDataLen(indx + 1) = lobjReplDataLen
            Next indx

            '# rest
            If (lNumbColumn < 64) Then
                ' Clears the entries after the last filled slot up to 63, so a file with fewer
                ' columns leaves no values from an earlier run.
                For indx As Integer = lNumbColumn + 1 To 63
                    Dim lsepReplDataLen As ReplaceDataLen
                    lsepReplDataLen = New ReplaceDataLen()
                    lsepReplDataLen._CDia = 0
                    lsepReplDataLen._Cin = 0
                    lsepReplDataLen._Cou = 0
                    mBusNodeConfig.BNKP.BNKP._RepDataLen(indx) = lsepReplDataLen
                Next indx
            End If
        End If

        ' # special replces
        Dim lDeactIn() = _GetParam("Deact_In").Split(" ")
        Dim lDeactOut() = _GetParam("Deact_Ou").Split(" ")
        Dim lDeactDia() = _GetParam("Deact_Di").Split(" ")
        Dim lDeactPar() = _GetParam("Deact_Pa").Split(" ")
        If (
              (lDeactDia.Length <> lNumbColumn) Or
              (lDeactIn.Length <> lNumbColumn) Or
              (lDeactOut.Length <> lNumbColumn) Or
              (lDeactPar.Length <> lNumbColumn)
             ) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        Else

            ' Unlike _RepDataLen, _DeactDataLen has no leading zero entry: column i lands in slot
            ' i, and the zeroed rest starts at slot n.
            For indx As Integer = 0 To lNumbColumn - 1
                Dim lDectivDataLen As DeactivDataLen
                lDectivDataLen = New DeactivDataLen()
                lDectivDataLen._CDia = Byte.Parse(lDeactDia(indx))
                lDectivDataLen._Cin = Byte.Parse(lDeactIn(indx))
                lDectivDataLen._Cou = Byte.Parse(lDeactOut(indx))
                lDectivDataLen._CPa = Byte.Parse(lDeactPar(indx))
                mBusNodeConfig.BNKP.BNKP._DeactDataLen(indx) = lDectivDataLen
            Next indx

            '# rest
            If (lNumbColumn < 64) Then
                For indx As Integer = lNumbColumn To 63
                    Dim lDectivDataLen As DeactivDataLen
                    lDectivDataLen = New DeactivDataLen()
                    lDectivDataLen._CDia = 0
                    lDectivDataLen._Cin = 0
                    lDectivDataLen._Cou = 0
                    lDectivDataLen._CPa = 0
                    mBusNodeConfig.BNKP.BNKP._DeactDataLen(indx) = lDectivDataLen
                Next indx
            End If

        End If

        ' #######################################################################
        Dim lNumBrunches() As String = _GetParam("S_Br_Num").Split(" ")
        Dim lBrunchAddr() As String = _GetParam("S_Br_Adr").Split(" ")
        Dim lStorBranch As StoreBrunch
        ' Exactly four branch counts and four addresses are required. The S_Br_Adr tokens are only
        ' counted, never parsed or stored.
        If ((lNumBrunches.Length <> 4) Or (lBrunchAddr.Length <> 4)) Then

            mErrMsg = _PARAM_NOT_FOUND
            Return False
        Else

            Dim llAddr As Byte = 0
            '# pack numbrunches
            For indx As Integer = 0 To 3
                lStorBranch = New StoreBrunch()
                mBusNodeConfig.BNKP.BNKP._StoBrunch(indx) = lStorBranch
                If (indx = 0) Then
                    ' Branch 0 stores its count plus one at address 0, and the running address
                    ' then starts one past that count. Later branches take the running address
                    ' unless their count is 0, then add their count to it. Example: counts '2 3 0
                    ' 4' give (count, address) pairs (3,0), (3,4), (0,0), (4,7).
                    lStorBranch._Nummbers = Byte.Parse(lNumBrunches(indx)) + 1
                    lStorBranch._Address = 0
                    llAddr += lStorBranch._Nummbers + 1
                Else
                    lStorBranch._Nummbers = Byte.Parse(lNumBrunches(indx))
                    If (lStorBranch._Nummbers = 0) Then
                        lStorBranch._Address = 0
                    Else
                        lStorBranch._Address = llAddr
                    End If
                    llAddr += lStorBranch._Nummbers
                End If
            Next indx
        End If
        ' #######################################################################
        Dim lEasyAllowd As String = _GetParam("Easy")
        If (lEasyAllowd = String.Empty) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        Else
            ' Only the presence of Easy is checked. Its text is ignored and the stored flag is
            ' always 0.
            mBusNodeConfig.BNKP.BNKP._bEasysAllowed = 0
        End If
        ' #######################################################################

        Dim lsPHSLA() As String = _GetParam("PHSLA").Split(" ")
        If (lsPHSLA.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            ' The four PHSL* lists fill rows 0 to 3 (A to D) of the branch slot table, one column
            ' per Replacement token. Columns beyond the token count are not touched.
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderSlotBrunch(0, indx) = Byte.Parse(lsPHSLA(indx))
        Next indx

        Dim lsPHSLB() As String = _GetParam("PHSLB").Split(" ")
        If (lsPHSLB.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderSlotBrunch(1, indx) = Byte.Parse(lsPHSLB(indx))
        Next indx

        Dim lsPHSLC() As String = _GetParam("PHSLC").Split(" ")
        If (lsPHSLC.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderSlotBrunch(2, indx) = Byte.Parse(lsPHSLC(indx))
        Next indx

        Dim lsPHSLD() As String = _GetParam("PHSLD").Split(" ")
        If (lsPHSLD.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderSlotBrunch(3, indx) = Byte.Parse(lsPHSLD(indx))
        Next indx


        ' #######################################################################
        Dim lsPHBLIA() As String = _GetParam("PHBLIA").Split(" ")
        If (lsPHBLIA.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            ' PHBLI* and PHBLO* repeat the PHSL* pattern for the branch input and output length
            ' tables, with A to D mapping to rows 0 to 3.
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchInLen(0, indx) = Byte.Parse(lsPHBLIA(indx))
        Next indx

        Dim lsPHBLIB() As String = _GetParam("PHBLIB").Split(" ")
        If (lsPHBLIB.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchInLen(1, indx) = Byte.Parse(lsPHBLIB(indx))
        Next indx

        Dim lsPHBLIC() As String = _GetParam("PHBLIC").Split(" ")
        If (lsPHBLIC.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchInLen(2, indx) = Byte.Parse(lsPHBLIC(indx))
        Next indx

        Dim lsPHBLID() As String = _GetParam("PHBLID").Split(" ")
        If (lsPHBLID.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchInLen(3, indx) = Byte.Parse(lsPHBLID(indx))
        Next indx

        ' #######################################################################
        Dim lsPHBLOA() As String = _GetParam("PHBLOA").Split(" ")
        If (lsPHBLOA.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchOuLen(0, indx) = Byte.Parse(lsPHBLOA(indx))
        Next indx

        Dim lsPHBLOB() As String = _GetParam("PHBLOB").Split(" ")
        If (lsPHBLOB.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchOuLen(1, indx) = Byte.Parse(lsPHBLOB(indx))
        Next indx

        Dim lsPHBLOC() As String = _GetParam("PHBLOC").Split(" ")
        If (lsPHBLOC.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchOuLen(2, indx) = Byte.Parse(lsPHBLOC(indx))
        Next indx

        Dim lsPHBLOD() As String = _GetParam("PHBLOD").Split(" ")
        If (lsPHBLOD.Length <> lNumbColumn) Then
            mErrMsg = _PARAM_NOT_FOUND
            Return False
        End If
        For indx As Integer = 0 To lNumbColumn - 1
            mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchOuLen(3, indx) = Byte.Parse(lsPHBLOD(indx))
        Next indx

        Return (True)
    End Function '_ValidateData			

    ''' <summary>
    ''' Writes mBusNodeConfig as a binary image whose layout is exactly this write order, so
    ''' changing the order, a field's type or an array size changes the bytes a reader gets.
    ''' BinaryWriter writes multi-byte values little-endian, each at its declared width. On failure
    ''' it returns False, puts the exception text in ErrMsg and deletes the file if it had been
    ''' opened.
    ''' </summary>
    Public Function _ToFile(pFileName As String) As Boolean

        '
        Dim lbResult As Boolean = False
        Dim lsFile As FileStream = Nothing
        Dim lbwWriter As BinaryWriter = Nothing
        Try

            ' FileMode.Create replaces any existing file of that name. If this constructor throws,
            ' lsFile stays Nothing and no file is deleted below.
            lsFile = New FileStream(pFileName, FileMode.Create, FileAccess.Write)

            '
            lbwWriter = New BinaryWriter(lsFile)

            ' #######################################################################
            '
            lbwWriter.Write(mBusNodeConfig.nCheckValue)
            '
            lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._Verify_Key)
            '
            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._RealProductCode.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._RealProductCode(indx))
            Next indx


            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._StoredUserProductCode.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._StoredUserProductCode(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._ModuleParameter.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._ModuleParameter(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._PlaceHolderInUse.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._PlaceHolderInUse(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseInputLength.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseInputLength(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseOutputLength.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseOutputLength(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseDiagnosticLength.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._PlaceHolderInUseDiagnosticLength(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._Deactivation.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._Deactivation(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._Replace.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._Replace(indx))
            Next indx

            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._RepDataLen.Length - 1
                ' Each replace entry is written as input, output, diagnostic, then padding: four
                ' fields per slot, whatever order they were assigned in.
                Dim lobjRepLen As ReplaceDataLen = mBusNodeConfig.BNKP.BNKP._RepDataLen(indx)
                lbwWriter.Write(lobjRepLen._Cin)
                lbwWriter.Write(lobjRepLen._Cou)
                lbwWriter.Write(lobjRepLen._CDia)
                lbwWriter.Write(lobjRepLen._PaddingByte)
            Next indx
            '
            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._DeactDataLen.Length - 1
                ' Deactivation entries are written in the order input, output, diagnostic,
                ' parameter.
                Dim lobjDeactLen As DeactivDataLen = mBusNodeConfig.BNKP.BNKP._DeactDataLen(indx)
                lbwWriter.Write(lobjDeactLen._Cin)
                lbwWriter.Write(lobjDeactLen._Cou)
                lbwWriter.Write(lobjDeactLen._CDia)
                lbwWriter.Write(lobjDeactLen._CPa)
            Next indx
            '
            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._ParameterLen.Length - 1
                ' _ParameterLen and _abPlaceHolderBrunch are written as stored; _ValidateData does
                ' not fill them.
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._ParameterLen(indx))
            Next indx
            '
            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunch.Length - 1
                lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunch(indx))
            Next indx
            '
            For indx As Integer = 0 To mBusNodeConfig.BNKP.BNKP._StoBrunch.Length - 1
                Dim lobjStoBrunch As StoreBrunch = mBusNodeConfig.BNKP.BNKP._StoBrunch(indx)
                lbwWriter.Write(lobjStoBrunch._Nummbers)
                lbwWriter.Write(lobjStoBrunch._Address)
                lbwWriter.Write(lobjStoBrunch._Padding1)
                lbwWriter.Write(lobjStoBrunch._Padding2)
            Next indx
            '
            lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._bEasysAllowed)
            '
            For brunh = 0 To 3
                ' The 4x64 tables are written branch by branch with fixed bounds 0..3 and 0..63
                ' rather than their Length. Output lengths come before input lengths, the reverse
                ' of the order _ValidateData fills them in.
                For Index = 0 To 63
                    lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._abPlaceHolderSlotBrunch(brunh, Index))
                Next Index
            Next brunh
            '
            For brunh = 0 To 3
                For Index = 0 To 63
                    lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchOuLen(brunh, Index))
                Next Index
            Next brunh

            For brunh = 0 To 3
                For Index = 0 To 63
                    lbwWriter.Write(mBusNodeConfig.BNKP.BNKP._abPlaceHolderBrunchInLen(brunh, Index))
                Next Index
            Next brunh

            '
            lbwWriter.Write(mBusNodeConfig.BNKP._Len)
            ' Together with _Len just before, these outer BNKP fields close the image, after all
            ' the inner BNKP.BNKP data.
            lbwWriter.Write(mBusNodeConfig.BNKP._AckDiag)
            lbwWriter.Write(mBusNodeConfig.BNKP._StuffMode)
            lbwWriter.Write(mBusNodeConfig.BNKP._Padding)
            lbResult = True

        ' #######################################################################


        Catch exe As Exception
            ' Any failure, including an I/O error partway through, ends up here with lbResult
            ' still False.
            mErrMsg = exe.Message

        Finally

            '
            If (lbwWriter IsNot Nothing) Then
                ' Closing the writer first flushes its buffer into the stream; closing the stream
                ' again afterwards has no further effect.
                lbwWriter.Close()
            End If
            '
            If (lsFile IsNot Nothing) Then
                lsFile.Close()
            End If

        End Try
        '# no partial image is left behind
        If (Not lbResult) And (lsFile IsNot Nothing) Then
            ' The file is deleted only after Finally has closed the handle. File.Delete sits
            ' outside the Try, so an error there reaches the caller.
            File.Delete(pFileName)
        End If

        Return (lbResult)
    End Function


End Class 'ConfigDataConverter - class			
