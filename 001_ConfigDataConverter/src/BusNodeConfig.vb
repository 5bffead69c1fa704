''' <summary>
''' Bus-node configuration record that ConfigDataConverter fills and writes. Arrays and the
''' nested levels are created with the record.
''' </summary>
Public Class FramedBNKP
    ''' <summary>
    ''' These two bytes open the written image, so _Verify_Key sits at offset 2 and _RealProductCode
    ''' at offset 4, which is where the tests read the product codes.
    ''' </summary>
    Public nCheckValue As UInt16
    Public BNKP As New PaddedBNKP()
End Class 'FramedBNKP - class

Public Class PaddedBNKP
    Public BNKP As New BaseBNKP()
    ''' <summary>
    ''' These four bytes close the 2137-byte image at offsets 2133 to 2136; the tests find the
    ''' ETHDIAG value at _Len's offset, followed by _AckDiag and _StuffMode.
    ''' </summary>
    Public _Len As Byte
    Public _AckDiag As Byte
    Public _StuffMode As Byte
    Public _Padding As Byte
End Class 'PaddedBNKP - class

Public Class BaseBNKP
    Public _Verify_Key As UInt16
    Public _RealProductCode(63) As UInt16
    Public _StoredUserProductCode(63) As UInt16
    Public _ModuleParameter(63) As Byte
    Public _PlaceHolderInUse(63) As Byte
    Public _PlaceHolderInUseInputLength(63) As Byte
    Public _PlaceHolderInUseOutputLength(63) As Byte
    Public _PlaceHolderInUseDiagnosticLength(63) As Byte
    Public _Deactivation(63) As Byte
    Public _Replace(63) As Byte
    ''' <summary>
    ''' Each (63) array has 64 entries, but class-typed slots like these start as Nothing, and the
    ''' tests show that _ToFile fails part way on a record that never went through _ValidateData.
    ''' </summary>
    Public _RepDataLen(63) As ReplaceDataLen
    Public _DeactDataLen(63) As DeactivDataLen
    Public _ParameterLen(63) As Byte
    Public _abPlaceHolderBrunch(63) As Byte
    Public _StoBrunch(3) As StoreBrunch
    Public _bEasysAllowed As Byte
    Public _abPlaceHolderSlotBrunch(3, 63) As Byte
    Public _abPlaceHolderBrunchInLen(3, 63) As Byte
    Public _abPlaceHolderBrunchOuLen(3, 63) As Byte
End Class 'BaseBNKP - class

Public Class ReplaceDataLen
    Public _Cin As Byte
    Public _Cou As Byte
    Public _CDia As Byte
    Public _PaddingByte As Byte
End Class 'ReplaceDataLen - class

Public Class DeactivDataLen
    Public _Cin As Byte
    Public _Cou As Byte
    Public _CDia As Byte
    Public _CPa As Byte
End Class 'DeactivDataLen - class

Public Class StoreBrunch
    Public _Nummbers As Byte
    Public _Address As Byte
    Public _Padding1 As Byte
    Public _Padding2 As Byte
End Class 'StoreBrunch - class
