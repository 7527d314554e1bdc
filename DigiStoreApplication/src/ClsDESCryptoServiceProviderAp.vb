Option Strict On
Option Explicit On

Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System

Public Class ClsDESCryptoServiceProviderAp
    Public Const KEY_LENGTH_IN_BYTE As Integer = 8

    Private mbyteDESKey(KEY_LENGTH_IN_BYTE - 1) As Byte
    Private mcharDESKey(KEY_LENGTH_IN_BYTE - 1) As Char

    Private mbyteDESIV(KEY_LENGTH_IN_BYTE - 1) As Byte
    Private mcharDESIV(KEY_LENGTH_IN_BYTE - 1) As Char

    Public Sub New(ByVal vcharDESKey() As Char)
        mcharDESKey = vcharDESKey

        'Change Array of Char to Array of Byte
        mbyteDESKey = ChangeStringToByte(vcharDESKey)

        'Set DES Initial Vector
        mcharDESIV = "AAAAAAAA".ToCharArray

        'Change Array of Char to Array of Byte
        mbyteDESIV = ChangeStringToByte(mcharDESIV)
    End Sub

    Public Sub EncryptData(ByVal vstrPlainTextFileName As String, ByVal vstrCipherTextFileName As String)
        Dim fsPlainTextFile As New FileStream(vstrPlainTextFileName, FileMode.Open, FileAccess.Read)
        Dim fsCipherTextFile As FileStream
        Try
            fsCipherTextFile = New FileStream(vstrCipherTextFileName, FileMode.Create, FileAccess.Write)
        Catch
            fsPlainTextFile.Close()
            Throw
        End Try

        Try
            'Start with an empty file.
            fsCipherTextFile.SetLength(0)

            Dim buffer(4096) As Byte
            Dim bytesProcessed As Long = 0
            Dim bytesInFile As Long = fsPlainTextFile.Length
            Dim fsReadCnt As Integer

            Dim desProvider As New DESCryptoServiceProvider

            '  Act as the DES cipher in cipher block chaining(CBC) mode.

            'Create the DES encryptor from this instance.
            Dim DESEncrypt As ICryptoTransform = desProvider.CreateEncryptor(mbyteDESKey, mbyteDESIV)

            'Create crypto stream  object that allow data to be
            'stream   To/From a  target stream using transform to connect that stream.

            Dim csEncrypt As New CryptoStream(fsCipherTextFile, DESEncrypt, CryptoStreamMode.Write)

            While bytesProcessed < bytesInFile
                fsReadCnt = fsPlainTextFile.Read(buffer, 0, 4096)
                csEncrypt.Write(buffer, 0, fsReadCnt)
                bytesProcessed = System.Convert.ToInt32(bytesProcessed + fsReadCnt / desProvider.BlockSize * desProvider.BlockSize)
                Console.WriteLine("Processed {0} bytes, {1} bytes total", fsReadCnt, bytesProcessed)
            End While

            csEncrypt.Close()
        Catch securityexception As Security.SecurityException
            Throw securityexception

        Catch ex As Exception
            Throw ex

        Finally
            fsPlainTextFile.Close()
            fsPlainTextFile = Nothing

            fsCipherTextFile.Close()
            fsCipherTextFile = Nothing

        End Try
    End Sub

    Public Sub DecryptData(ByVal vstrCipherTextFileName As String, ByVal vstrPlainTextFileName As String)
        Dim fsCipherTextFile As New FileStream(vstrCipherTextFileName, FileMode.Open, FileAccess.Read)
        Dim fsPlainTextFile As FileStream
        Try
            fsPlainTextFile = New FileStream(vstrPlainTextFileName, FileMode.Create, FileAccess.Write)
        Catch
            fsCipherTextFile.Close()
            Throw
        End Try

        Try
            'Start with an empty file.
            fsPlainTextFile.SetLength(0)

            Dim buffer(4096) As Byte
            Dim bytesProcessed As Long = 0
            Dim bytesInFile As Long = fsCipherTextFile.Length
            Dim fsReadCnt As Integer

            Dim desProvider As New DESCryptoServiceProvider

            'Create the DES decryptor from this instance.
            Dim fsDecrypt As ICryptoTransform = desProvider.CreateDecryptor(mbyteDESKey, mbyteDESIV)

            'Create crypto stream  object that allow data to be 
            'stream   To/From a  target stream using transform to connect that stream.

            Dim csDecrypt As New CryptoStream(fsPlainTextFile, fsDecrypt, CryptoStreamMode.Write)

            While bytesProcessed < bytesInFile
                fsReadCnt = fsCipherTextFile.Read(buffer, 0, 4096)
                csDecrypt.Write(buffer, 0, fsReadCnt)
                bytesProcessed = System.Convert.ToInt32(bytesProcessed + fsReadCnt / desProvider.BlockSize * desProvider.BlockSize)
                Console.WriteLine("Processed {0} bytes, {1} bytes total", fsReadCnt, bytesProcessed)
            End While

            csDecrypt.Close()
        Catch ex As CryptographicException
            Throw ex

        Catch ex As Exception
            Throw ex

        Finally
            fsCipherTextFile.Close()
            fsPlainTextFile.Close()

            fsCipherTextFile = Nothing
            fsPlainTextFile = Nothing

        End Try
    End Sub

    'Change String to Byte Array
    Private Function ChangeStringToByte(ByVal vcharKey() As Char) As Byte()
        Dim abytEncryptionKey(KEY_LENGTH_IN_BYTE - 1) As Byte
        Dim intKeyLength As Integer = vcharKey.Length - 1
        Dim intCounter As Integer

        For intCounter = 0 To abytEncryptionKey.Length - 1
            If intCounter > intKeyLength Then
                abytEncryptionKey(intCounter) = CByte(Asc(" "))
            Else
                abytEncryptionKey(intCounter) = CByte(Asc(vcharKey(intCounter)))
            End If
        Next

        Return abytEncryptionKey
    End Function

End Class
