' Stand-in for the phone platform's package-signing tool sign.exe, which can't be had here.
' Written from SignSiS's call to it:
'   sign.exe -v "<in.sis>" "<out.signed.sis>" "<cert.cer>" "<key.key>" "<password>"
' It signs the package with the key, checks that signature with the certificate, and writes
' <out> as the package's bytes, the signature, then the certificate (DER).
Module Sign

    ' Hands the password to BouncyCastle's PemReader.
    Private Class Password
        Implements IPasswordFinder
        Private ReadOnly text As String
        Sub New(ByVal text As String)
            Me.text = text
        End Sub
        Function GetPassword() As Char() Implements IPasswordFinder.GetPassword
            Return text.ToCharArray()
        End Function
    End Class

    Function Main(ByVal args() As String) As Integer
        Dim verbose As Boolean = args.Length > 0 AndAlso args(0) = "-v"
        Dim first As Integer = If(verbose, 1, 0)
        Try
            Dim SiS As String = args(first)
            Dim Signed As String = args(first + 1)
            Dim Cert As String = args(first + 2)
            Dim Key As String = args(first + 3)

            Tell(verbose, "Reading key " & Key)
            Dim pem As Object
            Using reader As New StreamReader(Key)
                pem = New PemReader(reader, New Password(args(first + 4))).ReadObject()
            End Using
            ' The traditional form gives a key pair, PKCS#8 the private key alone.
            If TypeOf pem Is AsymmetricCipherKeyPair Then pem = CType(pem, AsymmetricCipherKeyPair).Private
            Dim privateKey As AsymmetricKeyParameter = TryCast(pem, AsymmetricKeyParameter)
            If privateKey Is Nothing OrElse Not privateKey.IsPrivate Then Throw New IOException("no private key in " & Key)

            Tell(verbose, "Reading certificate " & Cert)
            Dim certificate As X509Certificate
            Using stream As Stream = File.OpenRead(Cert)
                certificate = New X509CertificateParser().ReadCertificate(stream)
            End Using
            If certificate Is Nothing Then Throw New IOException("no certificate in " & Cert)

            Tell(verbose, "Signing " & SiS)
            Dim package As Byte() = File.ReadAllBytes(SiS)
            Dim algorithm As String = "SHA256withRSA"
            If TypeOf privateKey Is ECPrivateKeyParameters Then algorithm = "SHA256withECDSA"
            If TypeOf privateKey Is DsaPrivateKeyParameters Then algorithm = "SHA256withDSA"
            Dim signer As ISigner = SignerUtilities.GetSigner(algorithm)
            signer.Init(True, privateKey)
            signer.BlockUpdate(package, 0, package.Length)
            Dim signature As Byte() = signer.GenerateSignature()

            Tell(verbose, "Checking the signature with the certificate")
            Dim verifier As ISigner = SignerUtilities.GetSigner(algorithm)
            verifier.Init(False, certificate.GetPublicKey())
            verifier.BlockUpdate(package, 0, package.Length)
            If Not verifier.VerifySignature(signature) Then Throw New IOException("the certificate does not match the key")

            Tell(verbose, "Writing " & Signed)
            Using output As Stream = File.Create(Signed)
                output.Write(package, 0, package.Length)
                output.Write(signature, 0, signature.Length)
                Dim der As Byte() = certificate.GetEncoded()
                output.Write(der, 0, der.Length)
            End Using
            Return 0
        Catch ex As Exception
            ' One line: some messages carry the inner exception's stack trace.
            Console.Error.WriteLine("sign: " & New StringReader(ex.Message).ReadLine())
            Return 1
        End Try
    End Function

    Private Sub Tell(ByVal verbose As Boolean, ByVal text As String)
        If verbose Then Console.WriteLine(text)
    End Sub

End Module
