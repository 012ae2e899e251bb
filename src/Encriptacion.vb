Imports System.Text
Imports System.Security.Cryptography

Module Encriptacion

    ''' <summary>
    ''' Encrypts UTF-8 text with TripleDES using a fixed key and an IV taken from the user's name,
    ''' and returns Base64. The provider's defaults are CBC with PKCS7 padding, so the output is
    ''' whole 8-byte blocks. For example, 5 input bytes give 8 output bytes (12 Base64 characters),
    ''' and 8 input bytes give 16.
    ''' </summary>
    Public Function EncriptarUser(ByVal Input As String, Usuario As Propiedades) As String
        Dim IVBytes() As Byte = ASCIIEncoding.ASCII.GetBytes(Usuario.Usuario)
        ' The IV takes exactly 8 bytes: a shorter name is padded with zeros, a longer one cut.
        ReDim Preserve IVBytes(7)
        Dim TripleDESKey() As Byte = Convert.FromBase64String("USERKEYPLACEHOLDER00000000000000")
        Dim Original() As Byte = UTF8Encoding.UTF8.GetBytes(Input)
        Dim EncryptObj As New TripleDESCryptoServiceProvider With {.Key = TripleDESKey, .IV = IVBytes}
        Dim Transf As ICryptoTransform = EncryptObj.CreateEncryptor
        Dim EncryptOutput As Byte() = Transf.TransformFinalBlock(Original, 0, Original.Length)
        Return Convert.ToBase64String(EncryptOutput)
    End Function

    ''' <summary>
    ''' Reverses EncriptarUser only with the same user name, because the name sets the IV. Any
    ''' failure, such as bad Base64 or bad padding, returns Nothing instead of throwing.
    ''' </summary>
    Public Function DesencriptarUser(ByVal Input As String, Usuario As Propiedades) As String
        Try
            Dim IVBytes() As Byte = ASCIIEncoding.ASCII.GetBytes(Usuario.Usuario)
            ReDim Preserve IVBytes(7)
            Dim TripleDESKey() As Byte = Convert.FromBase64String("USERKEYPLACEHOLDER00000000000000")
            Dim EncryptOutput() As Byte = Convert.FromBase64String(Input)
            Dim DecryptObj As New TripleDESCryptoServiceProvider
            DecryptObj.Key = TripleDESKey
            DecryptObj.IV = IVBytes
            Dim Transf As ICryptoTransform = DecryptObj.CreateDecryptor()
            Dim Decrypted() As Byte = Transf.TransformFinalBlock(EncryptOutput, 0, EncryptOutput.Length)
            Return UTF8Encoding.UTF8.GetString(Decrypted)
        Catch ex As Exception
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Same scheme as EncriptarUser but with a fixed IV, so equal inputs always give equal output.
    ''' Desencriptar reverses it, and Enviar_Correo_Installer relies on it to recover its SMTP
    ''' password.
    ''' </summary>
    Public Function Encriptar(ByVal Input As String) As String
        Dim IVBytes() As Byte = ASCIIEncoding.ASCII.GetBytes("IVPLHLDR")
        Dim TripleDESKey() As Byte = Convert.FromBase64String("APPKEYPLACEHOLDER000000000000000")
        Dim Original() As Byte = UTF8Encoding.UTF8.GetBytes(Input)
        Dim EncryptObj As New TripleDESCryptoServiceProvider With {.Key = TripleDESKey, .IV = IVBytes}
        Dim Transf As ICryptoTransform = EncryptObj.CreateEncryptor
        Dim EncryptOutput As Byte() = Transf.TransformFinalBlock(Original, 0, Original.Length)
        Return Convert.ToBase64String(EncryptOutput)
    End Function

    ''' <summary>
    ''' Returns Nothing on any failure, so callers must handle Nothing instead of an exception.
    ''' </summary>
    Public Function Desencriptar(ByVal Input As String) As String
        Try
            Dim IVBytes() As Byte = ASCIIEncoding.ASCII.GetBytes("IVPLHLDR") '8 bytes
            Dim TripleDESKey() As Byte = Convert.FromBase64String("APPKEYPLACEHOLDER000000000000000") '24 bytes
            Dim EncryptOutput() As Byte = Convert.FromBase64String(Input)
            Dim DecryptObj As New TripleDESCryptoServiceProvider
            DecryptObj.Key = TripleDESKey
            DecryptObj.IV = IVBytes
            Dim Transf As ICryptoTransform = DecryptObj.CreateDecryptor()
            Dim Decrypted() As Byte = Transf.TransformFinalBlock(EncryptOutput, 0, EncryptOutput.Length)
            Return UTF8Encoding.UTF8.GetString(Decrypted)
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    'LOCAL BASE64
    Public Function EncTo64(ByVal Input As String) As String
        ' Only UTF-8 plus Base64 with no key, reversed by DesTo64; for example, "abc" becomes
        ' "YWJj".
        Dim Original() As Byte = UTF8Encoding.UTF8.GetBytes(Input)
        Return Convert.ToBase64String(Original)
    End Function

    ''' <summary>
    ''' Invalid Base64 returns Nothing instead of throwing.
    ''' </summary>
    Public Function DesTo64(ByVal Input As String) As String
        Try
            Dim OutPut() As Byte = Convert.FromBase64String(Input)
            Return UTF8Encoding.UTF8.GetString(OutPut)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Module
