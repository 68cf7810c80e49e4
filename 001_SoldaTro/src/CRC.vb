Option Compare Text
Imports System.IO

Module crc

    Dim Crc32Table(255) As Integer

    Public Function InitCrc32(Optional ByVal Seed As Integer = -306674912, Optional ByVal Precondition As Integer = -1) As Long
        On Error Resume Next

        ' -1 is the Precondition

        Dim dwCrc32 As Integer
        Dim i As Integer, j As Integer

        For i = 0 To 255
            dwCrc32 = CInt(i)
            For j = 0 To 7
                dwCrc32 = (((dwCrc32 And &HFFFFFFFE) \ 2) And _
                &H7FFFFFFF) Xor _
                (Seed And -(dwCrc32 And &H1))
            Next j
            Crc32Table(i) = dwCrc32
        Next i

        InitCrc32 = Precondition

    End Function


    Public Function AddCrc32(ByVal Item As String, ByVal Crc32 As Integer) As Integer

        On Error Resume Next
        Dim bVal As Byte, nTLUIndex As Integer, nTLUValue As Integer, nCalcVal As Integer
        Dim i As Integer


        For i = 1 To Len(Item)
            'XOR the least significant byte of the CRC with this byte
            bVal = Asc(Mid$(Item, i, 1))
            'Get the top 3 bytes of the CRC32 value
            nCalcVal = (Crc32 And &HFFFFFF00) \ &H100
            nCalcVal = nCalcVal And &HFFFFFF
            'Get the LSB from the CRC32 and XOR it with the current byte from
            'the input string
            nTLUIndex = (Crc32 And &HFF) Xor bVal
            'Get the CRC32 table value from the look up table
            nTLUValue = Crc32Table(nTLUIndex)
            'XOR the left three bytes of the CRC with the table value from
            'the look up table
            Crc32 = nCalcVal Xor nTLUValue
        Next i
        AddCrc32 = Crc32

    End Function
    Public Function GetCrc32(ByVal Crc32 As Integer) As Integer
        ' Just returns the XOR of the final CRC32 value
        ' An alternative would be to return the 'Not' of the CRC32 value

        On Error Resume Next
        GetCrc32 = Crc32 Xor -1

    End Function

    Public Function calculateFileCRC(ByVal strFile As String) As Integer
        Dim crcval As Integer
        Dim ba() As Byte

        Dim infile As New FileStream(strFile, FileMode.Open, FileAccess.Read)
        ReDim ba(infile.Length - 1)
        infile.Read(ba, 0, infile.Length)

        infile.Close()

        crcval = InitCrc32()
        crcval = AddCrc32(version, crcval)
        'AddCrc32 wants a string, not a big mess of bytes.  It works based on char,
        'not bytes.  So we over come this by converting the bytes to a string here
        'when we send them for CRCing.  Yeah its a bit messy, but it works.
        crcval = AddCrc32(System.Text.Encoding.Default.GetString(ba), crcval)


        Return crcval

    End Function

End Module
