Imports System.IO
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary

Class SymEncryptObject
    ''' <summary>
    ''' Serializes the object through an encrypting stream into memory, then returns Base64 of the
    ''' IV followed by the ciphertext. DecryptFromString splits that same layout apart. The
    ''' algorithm is whatever SymmetricAlgorithm.Create returns by default, so both methods rely on
    ''' the same default and on a key length it accepts.
    ''' </summary>
    Public Function EncryptToString(ByVal [Object] _
            As Object, ByVal key As Byte(), _
            Optional ByVal IV As Byte() = Nothing) As String

        Dim formatter As _
             New BinaryFormatter()
        Dim c_stream As  _
             CryptoStream
        Dim encrypted_bytes As _
             Byte()
        Dim alg As _
             SymmetricAlgorithm = _
             SymmetricAlgorithm.Create()
        Dim m_stream As _
             New MemoryStream()

        ' A caller's IV is resized to the algorithm's IV length. With a 16-byte IV, 8 supplied
        ' bytes gain 8 zero bytes and 20 supplied bytes are cut to 16. Without a caller IV, the
        ' algorithm's own IV is used, and it is still written into the output.
        If Not IsNothing(IV) Then
            ReDim Preserve IV(0 To alg.IV.Length - 1)
        Else
            IV = alg.IV
        End If

        c_stream = New CryptoStream(m_stream, _
            alg.CreateEncryptor(key, IV), _
            CryptoStreamMode.Write)

        ' Serialize the object onto
        '  the encrypting stream.
        formatter.Serialize(c_stream, [Object])

        ' This writes the final padded block. Without it, ToArray would miss the last block and
        ' decryption would fail.
        c_stream.FlushFinalBlock()
        encrypted_bytes = m_stream.ToArray

        ' Combine the IV and 
        ' encrypted information.
        Dim result(0 To IV.Length + _
            encrypted_bytes.Length - 1) _
            As Byte
        ' The IV goes in front in clear because decryption needs it. DecryptFromString reads
        ' exactly alg.IV.Length bytes from the start as the IV.
        Array.Copy(IV, result, IV.Length)
        Array.Copy(encrypted_bytes, 0, _
            result, IV.Length, _
            encrypted_bytes.Length)

        Return Convert.ToBase64String(result)
    End Function

    ''' <summary>
    ''' Expects the layout EncryptToString produces and the same key. The IV length comes from a
    ''' fresh default algorithm rather than from the data, so both sides must use the same default.
    ''' </summary>
    Public Function DecryptFromString(ByVal EncryptString As String, ByVal key As Byte()) As Object


        Dim formatter As _
             New BinaryFormatter()
        Dim alg As _
             SymmetricAlgorithm = _
             SymmetricAlgorithm.Create()
        Dim c_stream As CryptoStream
        ' Only a string is read back: the binder refuses every type that the data names.
        formatter.Binder = New StringOnlyBinder


        ' Read the encrypted bytes 
        ' (including the initialization vector) 
        Dim plaintext_bytes() As Byte = _
            Convert.FromBase64String(EncryptString)

        ' Get the initialization vector.
        Dim IV(0 To alg.IV.Length - 1) As Byte
        ' Get the encrypted information.
        Dim encrypted_bytes(0 To _
            plaintext_bytes.Length - _
            IV.Length - 1) As Byte

        ' Separate the initialization vector 
        ' and the encrypted information. 
        Array.Copy(plaintext_bytes, _
            IV.Length, _
            encrypted_bytes, 0, _
            encrypted_bytes.Length)
        Array.Copy(plaintext_bytes, _
            IV, IV.Length)

        Dim m_stream As MemoryStream = New _
                MemoryStream(encrypted_bytes)
        ' Decryption happens as Deserialize reads from this stream, so a wrong key or IV surfaces
        ' as an exception from the Deserialize call.
        c_stream = New CryptoStream(m_stream, _
                    alg.CreateDecryptor(key, IV), _
                    CryptoStreamMode.Read)

        ' Deserialize the object.
        Return formatter.Deserialize(c_stream)

    End Function

    ''' <summary>
    ''' Derives the key with PBKDF2 from the password and the salt from CreateSalt, so the same
    ''' password gives the same key bytes on every call. hash_size counts bytes: the default is 32
    ''' and larger requests are capped at 160.
    ''' </summary>
    Public Function CreateKeyBytesFromPassword(ByVal password As String, Optional ByVal hash_size As Byte = 256 \ 8) As Byte()
        If hash_size > 20 * 8 Then hash_size = 20 * 8
        Dim pbkdf2 As New Rfc2898DeriveBytes( _
            password, CreateSalt(8))
        Return pbkdf2.GetBytes(CInt(hash_size))
    End Function
    ''' <summary>
    ''' Returns the same eight bytes on every call, which is what lets CreateKeyBytesFromPassword
    ''' reproduce a key from a password.
    ''' </summary>
    Public Function CreateSalt(Optional ByVal SaltSize As Byte = 8) As Byte()
        Dim salt(0 To 7) As Byte
        salt(0) = &H0
        salt(1) = &H0
        salt(2) = &H0
        salt(3) = &H0
        salt(4) = &H0
        salt(5) = &H0
        salt(6) = &H0
        salt(7) = &H0

        Return salt

    End Function

    Private Class StringOnlyBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' The formatter calls this to resolve each type name found in the stream. Throwing here
        ''' aborts Deserialize with a SerializationException that names the type.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Throw New System.Runtime.Serialization.SerializationException(typeName & " is not a string")
        End Function
    End Class

End Class
