' Stores connection settings in gDatabase, gHost, gUsername, gPassword and gProvider, the values
' that clsDb and clsCEDb fall back on when their own properties are not set. Each overload writes
' only the values it takes, so settings from an earlier call stay in place.
Imports SelbeBex.Encryption

Public Class clsConnection

    Public Sub Connect( _
     ByVal argServer As String, _
     ByVal argDatabase As String, _
     ByVal argUser As String, _
     ByVal argPassword As String)

        gDatabase = argDatabase
        gHost = argServer
        gUsername = argUser

        ' A non-empty password is read as Base64 ciphertext and decrypted with Rijndael before it
        ' is stored; an empty one is stored as it is.
        If argPassword.Length > 0 Then

            Dim decryptStr As Data
            Dim cryptoStr As Data
            Dim key As Data

            Dim encryption As New SelbeBex.Encryption.Symmetric(Symmetric.Provider.Rijndael, True)

            key = New Data("<ENCRYPTION_KEY>")
            cryptoStr = New Data
            cryptoStr.Base64 = argPassword

            decryptStr = encryption.Decrypt(cryptoStr, key)

            gPassword = decryptStr.ToString

        Else
            gPassword = argPassword
        End If

    End Sub

    Public Sub Connect( _
        ByVal argServer As String, _
        ByVal argDatabase As String)

        gDatabase = argDatabase
        gHost = argServer

    End Sub

    Public Sub ConnectOLEDB( _
     ByVal argProvider As String, _
     ByVal argDatabase As String)

        gDatabase = argDatabase
        gProvider = argProvider

    End Sub

    Public Sub Connect(ByVal argDatabase As String)
        gDatabase = argDatabase
    End Sub

End Class
