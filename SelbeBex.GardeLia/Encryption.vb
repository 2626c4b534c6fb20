Imports System.Security.Cryptography
Imports System.Text

Namespace Global.SelbeBex.Encryption

    ''' <summary>
    ''' Bytes that are read or written as plain text or as Base64.
    ''' </summary>
    Public Class Data
        Public Property Bytes As Byte() = New Byte() {}

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Bytes = Encoding.UTF8.GetBytes(text)
        End Sub

        Public Property Base64 As String
            Get
                Return Convert.ToBase64String(Bytes)
            End Get
            Set(ByVal value As String)
                Bytes = Convert.FromBase64String(value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Encoding.UTF8.GetString(Bytes)
        End Function
    End Class

    ''' <summary>
    ''' Symmetric decryption. The key is padded with zeros (or cut) to a size the algorithm allows.
    ''' With the default initialization vector the IV is all zeros, else it is the first block of the
    ''' encrypted bytes.
    ''' </summary>
    Public Class Symmetric
        Public Enum Provider
            Rijndael
        End Enum

        Private ReadOnly _Algorithm As SymmetricAlgorithm
        Private ReadOnly _UseDefaultInitializationVector As Boolean

        Public Sub New(ByVal argProvider As Provider, ByVal useDefaultInitializationVector As Boolean)
            _Algorithm = New RijndaelManaged
            _UseDefaultInitializationVector = useDefaultInitializationVector
        End Sub

        Public Function Decrypt(ByVal encrypted As Data, ByVal key As Data) As Data
            Dim keySize As Integer = (From s In New Integer() {16, 24, 32} Where s >= key.Bytes.Length Select s).DefaultIfEmpty(32).First
            Dim keyBytes(keySize - 1) As Byte
            Array.Copy(key.Bytes, keyBytes, Math.Min(keySize, key.Bytes.Length))
            Dim blockBytes As Integer = _Algorithm.BlockSize \ 8
            Dim iv(blockBytes - 1) As Byte
            Dim start As Integer = 0
            If Not _UseDefaultInitializationVector Then
                Array.Copy(encrypted.Bytes, iv, blockBytes)
                start = blockBytes
            End If
            Using decryptor = _Algorithm.CreateDecryptor(keyBytes, iv)
                Return New Data With {.Bytes = decryptor.TransformFinalBlock(encrypted.Bytes, start, encrypted.Bytes.Length - start)}
            End Using
        End Function
    End Class

End Namespace
