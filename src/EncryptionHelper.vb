Option Explicit On
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypt and Decrypt are a matched pair. They must use the same initialization vector and the
''' same first 8 characters of the key for a value to round-trip.
''' </summary>
Public Module EncryptionHelper

    'Returns encrypted string
    Public Function Encrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        ' A fixed 8-byte initialization vector, shared with Decrypt, so the same text and key
        ' always give the same ciphertext.
        Dim bIV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Try
            ' Only the first 8 characters of the key are used, so keys that agree in those
            ' characters behave the same. DES needs exactly 8 key bytes, so a shorter key, or one
            ' whose UTF-8 form is longer than 8 bytes, throws and falls into the Catch.
            Dim byKey() As Byte = System.Text.Encoding.UTF8.GetBytes(Left(strEncrKey, 8))
            Dim InputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim objDESProvider As New DESCryptoServiceProvider
            Dim objMemStream As New System.IO.MemoryStream
            Dim objCryptoStream As New CryptoStream(objMemStream, objDESProvider.CreateEncryptor(byKey, bIV), CryptoStreamMode.Write)
            objCryptoStream.Write(InputByteArray, 0, InputByteArray.Length)
            ' Writes the final padded block. Without this call the last block never reaches the
            ' memory stream. With the default PKCS7 padding, 5 input bytes become 8 output bytes,
            ' and 8 input bytes become 16.
            objCryptoStream.FlushFinalBlock()
            ' Base64 turns the binary ciphertext into text for storage, so 8 cipher bytes become
            ' 12 characters and 16 become 24.
            Encrypt = Convert.ToBase64String(objMemStream.ToArray())
        Catch ex As Exception
            ' On failure the exception's message is returned in place of ciphertext, so the caller
            ' receives a string either way.
            Encrypt = ex.Message
        End Try
    End Function

    'Returns decrypted string
    Public Function Decrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim bIV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim byKey() As Byte
        ' This line sits outside the Try, so a Nothing strText throws to the caller instead of
        ' returning a message.
        Dim inputByteArray() As Byte = New Byte(strText.Length) {}
        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Left(sDecrKey, 8))
            Dim objDESProvider As New DESCryptoServiceProvider
            ' Input that is not valid Base64 throws FormatException here, and Decrypt then returns
            ' that message.
            inputByteArray = Convert.FromBase64String(strText)
            Dim objMemoryStream As New System.IO.MemoryStream()
            Dim objCryptoStream As New CryptoStream(objMemoryStream, objDESProvider.CreateDecryptor(byKey, bIV), CryptoStreamMode.Write)
            objCryptoStream.Write(inputByteArray, 0, inputByteArray.Length)
            objCryptoStream.FlushFinalBlock()
            Decrypt = System.Text.Encoding.UTF8.GetString(objMemoryStream.ToArray())
        Catch ex As Exception
            ' Wrong keys or damaged ciphertext usually fail at the padding check and come back as
            ' message text, not as an exception.
            Decrypt = ex.Message
        End Try
    End Function

End Module
