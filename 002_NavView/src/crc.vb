Option Explicit On

Module crc

    ''' <summary>
    ''' Filled by InitCrc32 and read by AddCrc32; until InitCrc32 has run, every entry is 0.
    ''' </summary>
    Dim Crc32Table(255) As Integer
    ''' <summary>
    ''' Rebuilds all 256 entries from Seed on every call: each value is shifted right eight times,
    ''' and Seed is XORed in whenever the bit shifted out is 1. Precondition is returned unchanged
    ''' as the starting register.
    ''' </summary>
    Public Function InitCrc32(Optional ByVal Seed As Integer = &HEDB88320, Optional ByVal Precondition As Integer = &HFFFFFFFF) As Long
        Dim dwCrc As Integer
        Dim i, j As Integer

        On Error Resume Next

        For i = 0 To 255
            dwCrc = i
            For j = 8 To 1 Step -1
                If dwCrc And 1 Then
                    ' Masking with &H7FFFFFFF after the division turns signed division into an
                    ' unsigned right shift, so the sign bit does not spread.
                    dwCrc = CType((dwCrc And &HFFFFFFFE) \ &H2, Integer) And &H7FFFFFFF
                    dwCrc = CType((dwCrc Xor Seed), Integer)
                Else
                    dwCrc = CType((dwCrc And &HFFFFFFFE) \ &H2, Integer) And &H7FFFFFFF
                End If
            Next j
            Crc32Table(i) = dwCrc
        Next i

        InitCrc32 = Precondition
    End Function

    ''' <summary>
    ''' For each character, XORs its code with the register's low byte to choose a table entry, then
    ''' XORs that entry with the register shifted right by 8. A running value can be passed back in
    ''' to continue over further text.
    ''' </summary>
    Public Function AddCrc32(ByVal Item As String, ByVal Crc32 As Integer) As Integer
        Dim bTmp As Byte
        Dim dwCrc As Integer
        Dim tmp1 As Integer
        Dim tmp2 As Integer
        Dim index As Integer

        On Error Resume Next

        For index = 1 To Len(Item)
            bTmp = CType(Asc(Mid(Item, index, 1)), Byte)
            tmp1 = (Crc32 And &HFFFFFF00) \ &H100 And &HFFFFFF
            tmp2 = Crc32 And &HFF
            tmp2 = CType((tmp2 Xor bTmp), Integer)
            dwCrc = Crc32Table(tmp2)
            Crc32 = CType(tmp1 Xor dwCrc, Integer)
        Next index

        AddCrc32 = Crc32
    End Function
    Public Function GetCrc32(ByVal Crc32 As Integer) As Integer
        On Error Resume Next

        ' The final step inverts every bit of the register.
        GetCrc32 = CType(Crc32 Xor &HFFFFFFFF, Integer)
    End Function

    ''' <summary>
    ''' Starts from an all-ones register, runs the version string through it and then the whole file
    ''' decoded with Encoding.Default. The result does not get the final inversion from GetCrc32.
    ''' </summary>
    Public Function calculateFileCRC(ByVal strFile As String) As Integer
        ' Opens a file and reads it into fileBuffer(),
        ' and then calculates the CRC of the file.
        Dim fStream As New System.IO.FileStream(strFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim fileBuffer(fStream.Length - 1) As Byte
        fStream.Read(fileBuffer, 0, CInt(fStream.Length))
        fStream.Close()
        Dim crc32 As Integer
        Dim precondition As Integer = CInt(InitCrc32(&HEDB88320, CType(-1, Integer)))

        crc32 = AddCrc32(version, precondition)
        crc32 = AddCrc32(System.Text.Encoding.Default.GetString(fileBuffer), crc32)

        calculateFileCRC = crc32
    End Function
End Module
