' Builds identifier strings from several sources, encrypts them and reduces the result to
' fixed-shape text. L9ncoTUQKr joins six two-byte segments, each taken from a source method or
' from the text built so far. LeqcrvvDqY and Xs0cd6atl8 each pick a seed, encrypt it with
' Y4FcvOibc0, keep the first 16 bytes and add a prefix, a suffix and four separators. Xs0cd6atl8
' with storeResult set calls LeqcrvvDqY first, and both read IMEwM29DYL. kV3cymljxK wraps
' jRuCnuEg5K so that any failure comes back as zero.
Imports EvsaRio
Namespace Global.RrPWtEOJghFsgbBv43
Partial Friend Class hBTG1tabeOkMWWKRli
    Inherits System.ComponentModel.LicenseProvider

    ''' <summary>
    ''' Lock object for L9ncoTUQKr; SyncLock throws if it is Nothing, so it must be set before that
    ''' method runs.
    ''' </summary>
    Friend Shared EolC5vrq07 As Object
    ''' <summary>
    ''' Prefix put in front of the seeds in LeqcrvvDqY and Xs0cd6atl8; it must not be Nothing when
    ''' either one reads its Length.
    ''' </summary>
    Friend Shared IMEwM29DYL As String
    ''' <summary>
    ''' Stored value for L9ncoTUQKr; it is only used when it has at least 29 characters.
    ''' </summary>
    Private Shared dIMwCTMhqN As String
    ''' <summary>
    ''' Seed that LeqcrvvDqY prefers over the fallback methods when it has at least 29 characters.
    ''' </summary>
    Private Shared zitwwkgj3d As String

    ''' <summary>
    ''' The flags are not in part order: useFirstPart is the fifth argument and useSixthPart the
    ''' sixth. Each part adds two bytes formatted with the zGXIA1HMDI(25420) format, and every part
    ''' but the last adds the zGXIA1HMDI(22780) separator.
    ''' </summary>
    Friend Shared Function L9ncoTUQKr(useSecondPart As Boolean, useThirdPart As Boolean, useFourthPart As Boolean, useFifthPart As Boolean, useFirstPart As Boolean, useSixthPart As Boolean, useStoredId As Boolean) As String
        SyncLock EolC5vrq07
            ' Runs only when asked for and only when the stored value is long enough; it receives
            ' the same flags before any segment is built.
            If useStoredId AndAlso Not dIMwCTMhqN Is Nothing AndAlso dIMwCTMhqN.Length >= 29 Then
                MQGciWa05p(dIMwCTMhqN, useSecondPart, useThirdPart, useFourthPart, useFifthPart, useFirstPart, useSixthPart)
            End If

            Dim retval As String = ""

            If useFirstPart Then
                ' An enabled part hashes the UTF-16 bytes of its source method's text through
                ' ANVIDlKBVx and keeps bytes 3 and 11, so that result must hold at least 12 bytes.
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(QCYCAG3lZr()))
                retval = bytes(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            Else
                ' With the first part off, the text starts from a constant and does not read the
                ' first source.
                retval = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25428)
            End If

            If useSecondPart Then
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(zlWCLym1gL()))
                retval += bytes(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            Else
                ' A disabled part has no source of its own, so it transforms the text built so far
                ' and picks other byte indices. Each such segment therefore depends on every
                ' segment before it, and reordering the parts changes the output.
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(retval))
                retval += bytes(6).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(7).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            End If

            If useThirdPart Then
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(OakCEBN2PK()))
                retval += bytes(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            Else
                ' Index 15 here means the ANVIDlKBVx result must hold at least 16 bytes.
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(retval))
                retval += bytes(15).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(7).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            End If

            If useFourthPart Then
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(nm6CqlY20d()))
                retval += bytes(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            Else
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(retval))
                retval += bytes(2).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(14).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            End If

            If useFifthPart Then
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(im1CTnNvpQ()))
                retval += bytes(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            Else
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(retval))
                retval += bytes(1).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(9).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420)) + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
            End If

            If useSixthPart Then
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(dvgCup2mov()))
                retval += bytes(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                ' The last segment gets no trailing separator, so the result has six segments and
                ' five separators.
                retval += bytes(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
            Else
                Dim bytes As Byte() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(System.Text.Encoding.Unicode.GetBytes(retval))
                retval += bytes(6).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                retval += bytes(8).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
            End If

            Return retval
        End SyncLock
    End Function

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Friend Shared Function Y4FcvOibc0(text As String) As String
        Dim key As Byte() = New Byte(31) {} ' Placeholder for the 32-byte licensing key
        Dim iv As Byte() = New Byte(15) {} ' Placeholder for the 16-byte initialization vector

        Dim provider As System.Security.Cryptography.SymmetricAlgorithm ' Cryptographic provider
        provider = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.CHoIE0H6JP()
        provider.Mode = System.Security.Cryptography.CipherMode.CBC
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = provider.CreateEncryptor(key, iv) ' Prepare encrypting object
        Dim output As System.IO.MemoryStream ' To write encrypted output
        output = New System.IO.MemoryStream()
        Dim cryptoStream As System.Security.Cryptography.CryptoStream ' To stream content
        cryptoStream = New System.Security.Cryptography.CryptoStream(output, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
        Dim data As Byte() = System.Text.Encoding.Unicode.GetBytes(text)
        cryptoStream.Write(data, 0, data.Length) 'Encrypt data
        ' FlushFinalBlock writes the padded last block; without it the output array would be
        ' missing that block.
        cryptoStream.FlushFinalBlock()
        Dim encrypted As Byte() ' Encrypted ID
        encrypted = output.ToArray()
        output.Close()
        cryptoStream.Close()
        Return System.Convert.ToBase64String(encrypted)
    End Function

    ''' <summary>
    ''' With storeResult set, LeqcrvvDqY runs first, the seed gets the IMEwM29DYL prefix and the
    ''' result is kept in JEhwUsAS8s. Without it, only the constant seed is used and nothing is
    ''' stored.
    ''' </summary>
    Friend Shared Function Xs0cd6atl8(storeResult As Boolean) As String
        If storeResult Then
            LeqcrvvDqY()
        End If
        Dim id As String = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25458)
        If storeResult AndAlso IMEwM29DYL.Length > 0 Then
            id = IMEwM29DYL + id
        End If
        id = Y4FcvOibc0(id)
        ' Base64 text is ASCII, so in UTF-16 every second byte is zero. For example, "Ab" gives
        ' 65, 0, 98, 0. Of the 16 bytes kept, eight come from the first eight Base64 characters
        ' and eight are zeros.
        Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(id)
        id = ""
        Dim index As Integer = 0
        ' Sixteen bytes are always there, because one 16-byte block already encodes to 24 Base64
        ' characters, which is 48 UTF-16 bytes.
        While index < 16
            id += bytes(index).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
            index += 1
        End While
        id = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25542) + id + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25548)
        ' Each insert position counts the separators added before it. With a one-character
        ' separator, the text after the one placed at index 9 splits into four-character groups.
        id = id.Insert(9, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        id = id.Insert(14, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        id = id.Insert(19, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        id = id.Insert(24, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        If storeResult Then
            JEhwUsAS8s = id
        End If
        Return id
    End Function

    ''' <summary>
    ''' The result is built in TKWwAbRSZK and also returned, so that field holds the latest value
    ''' after the call.
    ''' </summary>
    Friend Shared Function LeqcrvvDqY() As String
        TKWwAbRSZK = ""

        If Not zitwwkgj3d Is Nothing AndAlso zitwwkgj3d.Length >= 29 Then
            TKWwAbRSZK = zitwwkgj3d
        Else
            ' Falls back from nm6CqlY20d to JJQCkhPA7F to zlWCLym1gL. If all three throw, the seed
            ' is empty and still goes through the steps below.
            Try
                TKWwAbRSZK = nm6CqlY20d()
            Catch
                Try
                    TKWwAbRSZK = JJQCkhPA7F()
                Catch
                    Try
                        TKWwAbRSZK = zlWCLym1gL()
                    Catch
                        TKWwAbRSZK = ""
                    End Try
                End Try
            End Try
        End If

        ' Appends a constant, so even an empty seed gives non-empty text to encrypt.
        TKWwAbRSZK += dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25554)

        If IMEwM29DYL.Length > 0 Then
            TKWwAbRSZK = IMEwM29DYL + TKWwAbRSZK
        End If

        TKWwAbRSZK = Y4FcvOibc0(TKWwAbRSZK)
        Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(TKWwAbRSZK)
        TKWwAbRSZK = ""
        Dim index As Integer = 0

        ' Uses the same 16-byte, prefix, suffix and separator layout as Xs0cd6atl8, so both
        ' identifiers have the same shape.
        While index < 16
            TKWwAbRSZK += bytes(index).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
            index += 1
        End While

        TKWwAbRSZK = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25542) + TKWwAbRSZK + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25548)
        TKWwAbRSZK = TKWwAbRSZK.Insert(9, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        TKWwAbRSZK = TKWwAbRSZK.Insert(14, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        TKWwAbRSZK = TKWwAbRSZK.Insert(19, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))
        TKWwAbRSZK = TKWwAbRSZK.Insert(24, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780))

        Return TKWwAbRSZK
    End Function

    ''' <summary>
    ''' Passes the arguments to jRuCnuEg5K in the order third, first, second. Any exception it
    ''' raises becomes 0, so callers cannot tell a failure from a real zero.
    ''' </summary>
    Friend Shared Function kV3cymljxK(firstValue As String, secondValue As String, thirdValue As String) As UInteger
        Try
            Dim result As UInteger = jRuCnuEg5K(thirdValue, firstValue, secondValue)
            Return result
        Catch
            Return 0UI
        End Try
    End Function
End Class

End Namespace
