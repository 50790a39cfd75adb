Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports KMain

''' <summary>
''' Stores files as a plain header followed by AES ciphertext and reads them back; LoadFile and
''' SaveFile buffer the payload in memory and pass it to EncryptOrDecrypt, which derives key and IV
''' from specialFileName, so Init must run first.
''' </summary>
Public Class Encryption

    ''' <summary>
    ''' Password used for every LoadFile and SaveFile call; it is shared by all callers and filled
    ''' by Init.
    ''' </summary>
    Private Shared specialFileName As String = String.Empty

    ''' <summary>
    ''' Any other value reaches the Case Else in EncryptOrDecrypt, whose ArgumentException is caught
    ''' there, giving False.
    ''' </summary>
    Public Enum CryptoAction

        ActionEncrypt = 1

        ActionDecrypt = 2

    End Enum

    ''' <summary>
    ''' Maps each character to one byte via Asc, hashes the bytes with SHA-512 (64 bytes) and keeps
    ''' the first 32 as the 256-bit key. An Asc value above 255 makes the Byte conversion throw
    ''' OverflowException, which escapes EncryptOrDecrypt because it calls this before its Try.
    ''' </summary>
    Private Shared Function CreateKey(ByVal strPassword As String) As Byte()

        '---create a key from the password input and
        '   return the key---
        Dim chrData() As Char = strPassword.ToCharArray
        Dim intLength As Integer
        Dim intCounter As Integer
        Dim bytDataToHash() As Byte
        Dim bytResult() As Byte

        ' GetUpperBound is the last index, so a 12-character password gives bound 11 and a 12-byte
        ' array.
        intLength = chrData.GetUpperBound(0)
        ReDim bytDataToHash(intLength)

        For intCounter = 0 To intLength
            bytDataToHash(intCounter) = CType(Asc(chrData(intCounter)), Byte)
        Next intCounter

        Dim SHA512 As New SHA512Managed
        Dim sharedsecret() As Byte = SHA512.ComputeHash(bytDataToHash)

        'get the 256 bit text as a key
        ' 32 bytes * 8 bits/byte = 256 bit
        ReDim bytResult(31)
        For intCounter = 0 To 31
            bytResult(intCounter) = sharedsecret(intCounter)
        Next
        Return bytResult

    End Function

    ''' <summary>
    ''' Hashes the same bytes as CreateKey, so a password always yields the same IV; hash bytes 32
    ''' to 47 give the 16 bytes an AES block needs, without overlapping the key's bytes 0 to 31.
    ''' </summary>
    Private Shared Function CreateIV(ByVal strPassword As String) As Byte()

        '--------------------------------------------------------------
        '   create IV from bytes 32 to 47 of the password hash so
        '   that in decryption, only the password is needed
        '--------------------------------------------------------------
        Dim chrData() As Char = strPassword.ToCharArray
        Dim intLength As Integer
        Dim intCounter As Integer
        Dim bytDataToHash() As Byte

        intLength = chrData.GetUpperBound(0)
        ReDim bytDataToHash(intLength)

        For intCounter = 0 To intLength
            bytDataToHash(intCounter) = CType(Asc(chrData(intCounter)), Byte)
        Next intCounter

        Dim SHA512 As New SHA512Managed
        Dim sharedsecret() As Byte = SHA512.ComputeHash(bytDataToHash)

        Dim bytResult(15) As Byte
        For intCounter = 32 To 47
            bytResult(intCounter - 32) = sharedsecret(intCounter)
        Next
        Return bytResult

    End Function

    ''' <summary>
    ''' Starts from an empty string, so repeated calls give the same password instead of appending
    ''' to it.
    ''' </summary>
    Public Shared Sub Init()
        specialFileName = ""
        specialFileName &= "C"
        specialFileName &= "H"
        specialFileName &= "A"
        specialFileName &= "N"
        specialFileName &= "G"
        specialFileName &= "E"
        specialFileName &= "_"
        specialFileName &= "M"
        specialFileName &= "E"
        specialFileName &= "_"
        specialFileName &= "0"
        specialFileName &= "1"
    End Sub

    ''' <summary>
    ''' With skipDecryption the whole file, header included, is copied to outputStream; otherwise
    ''' the header is skipped and the rest is decrypted into it. outputStream is rewound on success;
    ''' an I/O exception or a failed decryption returns False.
    ''' </summary>
    Public Shared Function LoadFile(fileName As String, fileHeader As String, outputStream As Stream, Optional skipDecryption As Boolean = False) As Boolean

        Dim fileStreamDecrypted As New MemoryStream
        Dim reader As FileStream = Nothing
        Try
            reader = New FileStream(fileName, FileMode.Open)
            If Not skipDecryption Then
                Dim header As String = String.Empty
                ' Reads one byte per header character only to move past the header, mirroring how
                ' SaveFile writes it.
                For i = 0 To fileHeader.Length - 1
                    header &= Chr(reader.ReadByte)
                Next
            End If

            Dim l_buffer As Byte() = New Byte(4095) {}
            Dim l_off As Integer = 0
            Dim l_read As Integer = 4096
            Dim l_toCopy As Integer = CInt(outputStream.Length)
            Do While reader.Position < reader.Length
                ' Clamps the last chunk to what is left: a 10000-byte file is copied as 4096, 4096
                ' and 1808 bytes.
                If l_read > (reader.Length - reader.Position) Then
                    l_read = CInt(reader.Length - reader.Position)
                End If
                reader.Read(l_buffer, l_off, l_read)
                If skipDecryption Then
                    outputStream.Write(l_buffer, 0, l_read)
                    outputStream.Flush()
                Else
                    fileStreamDecrypted.Write(l_buffer, 0, l_read)
                    fileStreamDecrypted.Flush()
                End If
            Loop

        Catch e As Exception
            Return False
        Finally
            If Not reader Is Nothing Then
                reader.Close()
            End If
        End Try
        fileStreamDecrypted.Seek(0, SeekOrigin.Begin)
        If Not skipDecryption Then
            ' EncryptOrDecrypt truncates outputStream with SetLength(0) and reads its input from
            ' the current position, hence the Seek above.
            If Not EncryptOrDecrypt(fileStreamDecrypted, specialFileName, CryptoAction.ActionDecrypt, outputStream) Then
                Return False
            End If
        End If
        fileStreamDecrypted.Close()
        outputStream.Seek(0, SeekOrigin.Begin)
        Return True

    End Function

    ''' <summary>
    ''' Encrypts inputStream from its start, then creates or overwrites fileName with the header
    ''' bytes followed by the ciphertext. inputStream is closed once encryption succeeds; if
    ''' encryption fails, False is returned before the file is touched.
    ''' </summary>
    Public Shared Function SaveFile(fileName As String, fileHeader As String, inputStream As Stream) As Boolean

        Dim fileStreamEncrypted As New MemoryStream
        ' The inputStream is the stream of decrypted file --> need to be encrypted to save the file into the file system 
        inputStream.Seek(0, SeekOrigin.Begin)
        If Not EncryptOrDecrypt(inputStream, specialFileName, Encryption.CryptoAction.ActionEncrypt, fileStreamEncrypted) Then
            Return False
        End If
        inputStream.Close()
        fileStreamEncrypted.Seek(0, SeekOrigin.Begin)

        ' The fileStreamEncrypted is the stream of encrypted file --> is saved into the file system 
        Dim writer As FileStream = Nothing
        Try
            ' If an exception occurs during the copy, the file keeps whatever was already written
            ' and False is returned.
            writer = New FileStream(fileName, FileMode.Create)
            For i = 0 To fileHeader.Length - 1
                writer.WriteByte(CType(Asc(fileHeader(i)), Byte))
            Next

            Dim l_buffer As Byte() = New Byte(4095) {}
            Dim l_off As Integer = 0
            Dim l_read As Integer = 4096
            Dim l_toCopy As Integer = CInt(fileStreamEncrypted.Length)
            Do While fileStreamEncrypted.Position < fileStreamEncrypted.Length
                If l_read > (fileStreamEncrypted.Length - fileStreamEncrypted.Position) Then
                    l_read = CInt(fileStreamEncrypted.Length - fileStreamEncrypted.Position)
                End If
                fileStreamEncrypted.Read(l_buffer, l_off, l_read)
                writer.Write(l_buffer, 0, l_read)
                writer.Flush()
            Loop

        Catch e As Exception
            Return False
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Transforms input from its current position to its end into output with AES and PKCS7
    ''' padding, so 10 bytes encrypt to 16 and 16 bytes to 32. Any caught exception returns False,
    ''' including invalid padding on decryption caused by a wrong password or damaged data.
    ''' </summary>
    Public Shared Function EncryptOrDecrypt(ByRef strInputStream As Stream, ByVal password As String, ByVal Direction As CryptoAction, ByRef strOutputStream As Stream) As Boolean
        Dim intBytesRead As Integer
        Dim lngTotalBytes As Long
        Dim cs As ICryptoTransform
        Dim lngFileLength As Long
        Dim bytKey() As Byte
        Dim bytIV() As Byte

        bytKey = CreateKey(password)
        bytIV = CreateIV(password)

        Try
            Dim bytOutBuffer(4096) As Byte
            lngTotalBytes = 0
            lngFileLength = strInputStream.Length

            Dim SMRAESencryption As New RijndaelManaged
            SMRAESencryption.Padding = PaddingMode.PKCS7
            ' Clears old output so a shorter result leaves no stale bytes; a stream that cannot
            ' change its length throws here, giving False.
            strOutputStream.SetLength(0)

            'Determine the transformation to use with the stream
            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    cs = SMRAESencryption.CreateEncryptor(bytKey, bytIV)

                Case CryptoAction.ActionDecrypt
                    cs = SMRAESencryption.CreateDecryptor(bytKey, bytIV)

                Case Else
                    'should never happen
                    Throw New ArgumentException
            End Select

            'Create the CryptoStream that writes to the output stream
            Dim objCryptoStream As New CryptoStream(strOutputStream, cs, CryptoStreamMode.Write)
            'Read the input stream in blocks of 4096 bytes and
            'transform each block in turn
            Do While strInputStream.Position < strInputStream.Length

                intBytesRead = strInputStream.Read(bytOutBuffer, 0, 4096)
                objCryptoStream.Write(bytOutBuffer, 0, intBytesRead)
                objCryptoStream.Flush()
                lngTotalBytes += intBytesRead

            Loop

            '---at the end of file, write the final block---
            objCryptoStream.FlushFinalBlock()
        Catch ex As System.Exception When Err.Number = 53
            ' Runs only when Err.Number is 53 and shows a dialog before returning False; other
            ' exceptions fall to the next handler and return False silently.
            MessageDialog.ShowDialog("Invalid Path or Filename", "Please check to make sure the path and filenameare correct and if the file exists.", MessageDialog.DialogButtonEnum.Ok, False)
            Return False
        Catch ex As Exception
            Return False

        End Try

        Return True

    End Function

End Class
