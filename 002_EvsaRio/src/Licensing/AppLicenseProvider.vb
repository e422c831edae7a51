' Checks that a signed license blob matches a public key that is loaded once and cached. On the
' first call, VerifySignature builds the shared PublicKey by decrypting an embedded resource and
' parsing its key parts, and later calls reuse that field. The blob is then split into a
' length-prefixed digest and the remaining payload, which VerifyDigest checks against the key.
Imports EvsaRio
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography

Namespace Global.Licensing
Partial Friend Class AppLicenseProvider
    Inherits LicenseProvider

    Partial Friend Class KeyValidator

#Region "Public Key"

        ''' <summary>
        ''' Shared by all callers and kept after the first successful load; it stays Nothing until
        ''' VerifySignature fills it.
        ''' </summary>
        Friend Shared PublicKey As AppLicenseProvider.RsaPublicKey

        <MethodImpl(MethodImplOptions.NoInlining)>
        Friend Shared Function VerifySignature(ByVal signedData As Byte()) As Boolean
            Try
                Try
                    ' Only the first call, or a later one after a failed load left it Nothing,
                    ' pays for reading and decrypting the resource.
                    If PublicKey Is Nothing Then
                        Dim br As New IO.BinaryReader(GetType(AppLicenseProvider).Assembly.GetManifestResourceStream("Resources.L.lic"))
                        br.BaseStream.Position = 0
                        Dim ReadBytes As Byte() = br.ReadBytes(CInt(br.BaseStream.Length))

                        ' Key and IV are needed to match those used by the encryption SymmetricAlgorithm.
                        ' Placeholder: the 32-byte key that encrypted the resource.
                        Dim Key As Byte() = New Byte(31) {}
                        ' Placeholder: the 16-byte IV that encrypted the resource.
                        Dim IV As Byte() = New Byte(15) {}
                        ' Decryption uses CBC mode with the Key and IV above, which must match
                        ' those used to encrypt the resource; if decryption throws, the inner
                        ' Catch leaves PublicKey unset and verification still continues.
                        Dim des As SymmetricAlgorithm = Protection.Helpers.CreateSymmetricAlgorithm()
                        des.Mode = CipherMode.CBC
                        Dim desdencrypt As ICryptoTransform = des.CreateDecryptor(Key, IV)

                        Dim msdesencrypt As New IO.MemoryStream
                        Dim cryptostreamDEencrypt As New CryptoStream(msdesencrypt, desdencrypt, CryptoStreamMode.Write)
                        cryptostreamDEencrypt.Write(ReadBytes, 0, ReadBytes.Length)
                        cryptostreamDEencrypt.FlushFinalBlock()
                        Dim pubKeyData As Byte() = msdesencrypt.ToArray
                        msdesencrypt.Close()
                        cryptostreamDEencrypt.Close()
                        br.Close()

                        PublicKey = New AppLicenseProvider.RsaPublicKey(1024)
                        ' PosT starts at 0 and is shared by every ReadKeyPart call, so the parts
                        ' are read in this order: modulus, exponent, then the optional further
                        ' parts.
                        Dim PosT As Integer = 0
                        PublicKey.Modulus = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                        PublicKey.Exponent = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                        ' The extra parts are read only when data remains after the exponent, so a
                        ' blob holding just a modulus and exponent stops here.
                        If (PosT < pubKeyData.Length - 1) Then
                            PublicKey.P = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                            PublicKey.Q = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                            PublicKey.DP = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                            PublicKey.DQ = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                            PublicKey.InverseQ = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                            PublicKey.D = New AppLicenseProvider.BigNumber(ReadKeyPart(PosT, pubKeyData))
                        End If

                    End If


                Catch
                End Try
                ' A null input is rejected here, before any reader is created.
                If signedData Is Nothing Then
                    Return False
                End If
                Dim ms As New IO.MemoryStream(signedData)
                Dim br1 As New IO.BinaryReader(ms)
                ms.Position = 0
                ' The layout is a little-endian Int32 digest length, then the digest, then the
                ' payload; for a 100-byte blob with prefix 20, the digest is 20 bytes and the
                ' payload is 100 - 4 - 20 = 76 bytes.
                Dim Digest As Byte() = br1.ReadBytes(br1.ReadInt32)
                Dim Payload As Byte() = br1.ReadBytes(CInt(ms.Length - 4 - Digest.Length))
                br1.Close()
                ' Any exception from parsing or verification, including one from a short blob,
                ' reaches the outer Catch and returns False.
                If AppLicenseProvider.VerifyDigest(PublicKey, Payload, Digest) Then
                    Return True
                Else
                    Return False
                End If
            Catch
                Return False
            End Try
        End Function

#End Region

    End Class

End Class
End Namespace
