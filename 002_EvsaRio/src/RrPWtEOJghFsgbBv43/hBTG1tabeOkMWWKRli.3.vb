' Gathers identifiers from WMI and from network interface physical addresses, derives short keys
' from some of them, and reads and writes text at a path joined from a file name, a separator
' string and a stream name, in a class derived from LicenseProvider. Each identifier getter keeps
' its result in a shared String paired with a Boolean flag, so its query runs at most once per
' process and later calls return the stored text. OakCEBN2PK and im1CTnNvpQ also fill the shared
' Hashtables that IURC9xhU8C and RujChqJHYv check, so those checks only reflect data once the
' matching getter has run. Signature checks use a key object that EhyCKQv0wS builds from XML and
' avICMFHtXm verifies with.
Imports EvsaRio
Imports System.ComponentModel
Imports System.IO
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Text


Namespace Global.RrPWtEOJghFsgbBv43

    Partial Friend Class hBTG1tabeOkMWWKRli
        Inherits LicenseProvider

        ''' <summary>
        ''' Access value passed to the open call in jRuCnuEg5K, the writing path.
        ''' </summary>
        Private Const lqaC7kUe5T As UInteger = &H40000000UI
        ''' <summary>
        ''' Access value passed to the open call in NB0CwCysVC, the reading path.
        ''' </summary>
        Private Const EYlCmHkqI4 As UInteger = &H80000000UI
        ''' <summary>
        ''' Cached result of zlWCLym1gL; YeMwkg68hD below marks that the lookup has already run.
        ''' </summary>
        Private Shared eJ9wumaTOP As String
        Private Shared YeMwkg68hD As Boolean
        ''' <summary>
        ''' Cached result of nm6CqlY20d, guarded by z9AwTFwe56.
        ''' </summary>
        Private Shared HjlwhtSrsv As String
        Private Shared z9AwTFwe56 As Boolean
        ''' <summary>
        ''' Cached result of rdkCe5JDa3, guarded by VJ4wNidFvN.
        ''' </summary>
        Private Shared Ep3wJvcSNX As String
        Private Shared VJ4wNidFvN As Boolean
        ''' <summary>
        ''' Cached result of OakCEBN2PK, guarded by jFEw3497TA.
        ''' </summary>
        Private Shared TP5wjppiqt As String
        Private Shared jFEw3497TA As Boolean
        ''' <summary>
        ''' Keys built by OakCEBN2PK from each qualifying interface address and checked by
        ''' IURC9xhU8C; key and value are the same string.
        ''' </summary>
        Private Shared AxNw6HGNZj As Hashtable
        ''' <summary>
        ''' Cached result of QCYCAG3lZr, guarded by E9iw465wVE.
        ''' </summary>
        Private Shared PMLwpXkFqU As String
        Private Shared E9iw465wVE As Boolean
        ''' <summary>
        ''' Cached result of dvgCup2mov, guarded by DVwwX7e4Ha.
        ''' </summary>
        Private Shared ihawaJHa7u As String
        Private Shared DVwwX7e4Ha As Boolean
        ''' <summary>
        ''' Cached result of JJQCkhPA7F, guarded by DXewgREjhP.
        ''' </summary>
        Private Shared MZiwfRlRDR As String
        Private Shared DXewgREjhP As Boolean
        ''' <summary>
        ''' Keys built by im1CTnNvpQ from each matched value and checked by RujChqJHYv.
        ''' </summary>
        Private Shared Ar0wZQ3OO7 As Hashtable
        ''' <summary>
        ''' Cached result of im1CTnNvpQ, guarded by WcGw24l07E.
        ''' </summary>
        Private Shared TQBwBSRfTT As String
        Private Shared WcGw24l07E As Boolean
        ''' <summary>
        ''' Cached result of xKNCJnnoGk, guarded by bJTw7NkVJ4.
        ''' </summary>
        Private Shared rHjwQKqnoO As String
        Private Shared bJTw7NkVJ4 As Boolean

        ''' <summary>
        ''' Wraps NB0CwCysVC so that any failure, including its thrown exception when the open
        ''' fails, comes back as "" instead of propagating.
        ''' </summary>
        Friend Shared Function OBscz9jZQm(fileName As String, streamName As String) As String
            Try
                Return NB0CwCysVC(fileName, streamName)
            Catch
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Creates a key object of the given size and loads its parameters from the XML text;
        ''' errors from FromXmlString reach the caller.
        ''' </summary>
        Friend Shared Function EhyCKQv0wS(xml As String, keySize As Integer) As eUjgYrqVVDIxREB4MO
            Dim key As New eUjgYrqVVDIxREB4MO(keySize)
            key.FromXmlString(xml)
            Return key
        End Function

        ''' <summary>
        ''' Passes the data and signature to the key's own check and returns its answer unchanged.
        ''' </summary>
        Friend Shared Function avICMFHtXm(key As eUjgYrqVVDIxREB4MO, data As Byte(), signature As Byte()) As Boolean
            Return key.YAZ9DtckDn(data, signature)
        End Function

        ''' <summary>
        ''' Reads a whole file into memory, sharing it for reading with other openers. The length
        ''' must fit in an Integer, or CInt throws.
        ''' </summary>
        Friend Shared Function oavCYY1xpW(path As String) As Byte()
            Dim buf() As Byte
            Using fs As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim offset As Integer = 0
                Dim totalBytes As Long = fs.Length
                Dim bytesRemaining As Integer = CInt(totalBytes)
                ReDim buf(bytesRemaining - 1)

                ' Read may return fewer bytes than asked, so the loop advances the offset until
                ' the full length has been read.
                Do While bytesRemaining > 0
                    Dim bytesRead As Integer = fs.Read(buf, offset, bytesRemaining)
                    offset += bytesRead
                    bytesRemaining -= bytesRead
                Loop
            End Using

            Return buf
        End Function

        ''' <summary>
        ''' FileMode.Create makes a new file or truncates an existing one, so the file ends up
        ''' holding exactly the given bytes.
        ''' </summary>
        Public Shared Sub OaRCt5aLog(path As String, data As Byte())
            Using fs As New FileStream(path, FileMode.Create, FileAccess.Write, FileShare.Read)
                fs.Write(data, 0, data.Length)
            End Using
        End Sub

        ''' <summary>
        ''' Opens the joined path, asks for its size, reads that many bytes into a buffer, closes
        ''' the handle and decodes the bytes as ASCII.
        ''' </summary>
        Private Shared Function NB0CwCysVC(fileName As String, streamName As String) As String
            Dim handle As UInteger = uK6CsbuO4A(fileName + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25638) + streamName, EYlCmHkqI4, 1UI, IntPtr.Zero, 3UI, 0UI, IntPtr.Zero)
            ' UInteger.MaxValue is what the open call returns on failure; in that case the file
            ' name is thrown as the exception message.
            If handle <> UInteger.MaxValue Then
                Dim size As UInteger = MMLC0Kadfk(handle, IntPtr.Zero)
                ' The array spans 0 to size-1, so a size of 0 gives an empty array and an empty
                ' string.
                Dim content(CLng(size) - 1) As Byte
                Dim bytesRead As UInteger = 0UI
                ' The count of bytes read is not checked; the whole buffer is decoded whatever the
                ' read filled.
                tudC82hkv3(handle, content, size, bytesRead, IntPtr.Zero)
                ueQCCsYHac(handle)
                Return Encoding.ASCII.GetString(content, 0, content.Length)
            Else
                Throw New Exception(fileName)
            End If
        End Function

        ''' <summary>
        ''' Encodes the text as ASCII and writes it to the joined path. Returns the number of bytes
        ''' written, or 33 when the write call reports failure.
        ''' </summary>
        Private Shared Function jRuCnuEg5K(content As String, fileName As String, streamName As String) As UInteger
            Dim written As UInteger = 0UI
            Dim bytes As Byte() = Encoding.ASCII.GetBytes(content)
            Dim handle As UInteger = uK6CsbuO4A(fileName + dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25638) + streamName, lqaC7kUe5T, 2UI, IntPtr.Zero, 2UI, 0UI, IntPtr.Zero)
            Dim success As Boolean = xKeCcg2nq0(handle, bytes, CUInt(bytes.Length), written, IntPtr.Zero)
            ' The handle is closed before the result is checked, so it is released on both
            ' outcomes.
            ueQCCsYHac(handle)
            If Not success Then
                Return 33UI
            End If
            Return written
        End Function

        ''' <summary>
        ''' Returns a cached WMI property value. The first call takes it from the first query result
        ''' whose value is non-empty; if the query itself throws, it retries by listing instances of
        ''' a class directly.
        ''' </summary>
        Private Shared Function zlWCLym1gL() As String
            If Not YeMwkg68hD Then
                Try
                    Dim serial As String = String.Empty
                    Dim results As ManagementObjectCollection = New ManagementObjectSearcher(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25644)).Get()

                    For Each item As ManagementObject In results.OfType(Of ManagementObject)()
                        ' Once a non-empty value is found the loop exits; an empty value is
                        ' cleared so the next item is tried, and a failing read leaves it empty.
                        If serial = String.Empty Then
                            Try
                                serial = item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25726)).ToString()

                                If serial.Length = 0 Then
                                    serial = String.Empty
                                Else
                                    Exit For
                                End If
                            Catch
                            End Try
                        End If
                    Next

                    eJ9wumaTOP = serial
                Catch
                    Try
                        Dim fallbackSerial As String = String.Empty
                        Dim wmiClass As ManagementClass = New ManagementClass(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25752))
                        Dim instances As ManagementObjectCollection = wmiClass.GetInstances()

                        For Each instance As ManagementObject In instances
                            If fallbackSerial = String.Empty Then
                                Try
                                    fallbackSerial = instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25726)).Value.ToString()

                                    If fallbackSerial.Length = 0 Then
                                        fallbackSerial = String.Empty
                                    Else
                                        Exit For
                                    End If
                                Catch
                                End Try
                            End If
                        Next

                        eJ9wumaTOP = fallbackSerial
                    Catch
                    End Try
                End Try

                ' The flag is set even when both lookups failed, so a failed lookup is not
                ' retried.
                YeMwkg68hD = True
            End If

            ' In VB a Nothing string compares equal to String.Empty, so this turns an unset field
            ' into "" and the method never returns Nothing.
            If eJ9wumaTOP = String.Empty Then
                eJ9wumaTOP = ""
            End If

            Return eJ9wumaTOP
        End Function

        ''' <summary>
        ''' Joins three properties, each read from the first instance that yields it, into one
        ''' cached string. The flag is set before the query, so an exception leaves the cached value
        ''' empty for good.
        ''' </summary>
        Private Shared Function nm6CqlY20d() As String
            If Not z9AwTFwe56 Then
                z9AwTFwe56 = True
                Try
                    Dim instances As ManagementObjectCollection = iKECUIwBRS(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25786))
                    HjlwhtSrsv = seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25820)) + seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25838)) + seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866))
                Catch
                End Try

                If HjlwhtSrsv = String.Empty Then
                    HjlwhtSrsv = ""
                End If
            End If

            Return HjlwhtSrsv
        End Function

        ''' <summary>
        ''' Prefers the address from pTtCjoTSSy. Only if that is empty does it search WMI instances
        ''' for the first one whose flag property is true and whose address property is non-empty.
        ''' </summary>
        Private Shared Function rdkCe5JDa3() As String
            If Not VJ4wNidFvN Then
                Try
                    Dim address As String = pTtCjoTSSy()

                    If address.Length = 0 Then
                        address = String.Empty
                        Dim wmiClass As ManagementClass = New ManagementClass(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25894))
                        Dim instances As ManagementObjectCollection = wmiClass.GetInstances()

                        For Each instance As ManagementObject In instances
                            If address <> String.Empty Then
                                Exit For
                            End If

                            Try
                                If Not instance(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25964)) Is Nothing AndAlso CBool(instance(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25964))) Then
                                    If Not instance(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25986)) Is Nothing AndAlso instance(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25986)).ToString().Length > 0 Then
                                        ' The address is upper-cased and the separator string is
                                        ' removed, so it compares with separator-free values.
                                        address = instance(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25986)).ToString().ToUpper()
                                        address = address.Replace(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25638), "")
                                    End If
                                End If
                            Catch
                            End Try
                        Next
                    End If

                    ' If the query throws, this line is skipped and the field stays unset; the
                    ' check below then turns it into "".
                    Ep3wJvcSNX = address
                Catch
                End Try

                VJ4wNidFvN = True
            End If

            If Ep3wJvcSNX = String.Empty Then
                Ep3wJvcSNX = ""
            End If

            Return Ep3wJvcSNX
        End Function

        ''' <summary>
        ''' True only if OakCEBN2PK has already added this key to AxNw6HGNZj.
        ''' </summary>
        Friend Shared Function IURC9xhU8C(key As String) As Boolean
            If AxNw6HGNZj.Contains(key) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Picks one network address and caches it. WMI adapters matching a text filter give
        ''' candidate addresses; among Ethernet-type interfaces that support IPv4 and whose address
        ''' is a candidate, the one with the lowest IPv4 index wins. Every interface address seen
        ''' also adds a derived key to AxNw6HGNZj. With no winner, or on any error, it falls back to
        ''' rdkCe5JDa3.
        ''' </summary>
        Private Shared Function OakCEBN2PK() As String
            If Not jFEw3497TA Then
                Try
                    Dim adapterAddresses As New List(Of String)()
                    Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26010))

                    For Each adapter As ManagementObject In searcher.Get()
                        ' An adapter lacking this property makes ToString throw, which jumps to
                        ' the outer Catch and to the fallback.
                        If adapter(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26238)).ToString().Contains(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26264)) Then
                            Dim address As String = adapter(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26276)).ToString().Replace(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25638), "")
                            adapterAddresses.Add(address)
                        End If
                    Next

                    Dim bestAddress As String = ""
                    Dim bestIndex As Integer = Integer.MaxValue
                    Dim formatted As String = ""

                    For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                        If nic.NetworkInterfaceType = NetworkInterfaceType.Ethernet OrElse nic.NetworkInterfaceType = NetworkInterfaceType.FastEthernetFx OrElse nic.NetworkInterfaceType = NetworkInterfaceType.FastEthernetT Then
                            If nic.Supports(NetworkInterfaceComponent.IPv4) Then
                                ' PhysicalAddress.ToString yields hex digits without separators,
                                ' the same form as the WMI addresses after the separator is
                                ' removed.
                                Dim physicalAddress As String = nic.GetPhysicalAddress().ToString()

                                Try
                                    If Not physicalAddress Is Nothing AndAlso physicalAddress.Length > 0 Then
                                        formatted = ""
                                        Dim i As Integer = 0

                                        If physicalAddress.Length > 0 Then

                                            ' Splits the address into two-character pairs joined
                                            ' by a separator. For example, a 12-character address
                                            ' gives pairs 0 to 5, so six pairs with five
                                            ' separators; an odd last character is dropped.
                                            For i = 0 To physicalAddress.Length \ 2 - 1
                                                If i > 0 Then
                                                    formatted += dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
                                                End If

                                                formatted += physicalAddress.Substring(i * 2, 2)
                                            Next

                                            ' The key is two bytes of the digest, at indexes 3 and
                                            ' 11, each formatted and joined; a digest shorter than
                                            ' 12 bytes throws into the Catch below.
                                            Dim hash() As Byte = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(Encoding.Unicode.GetBytes(formatted))
                                            Dim key As String = hash(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                                            key += hash(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                                            ' Hashtable.Add throws on a duplicate key; the inner
                                            ' Catch swallows it, so a repeated address is simply
                                            ' skipped.
                                            AxNw6HGNZj.Add(key, key)
                                        End If
                                    End If
                                Catch
                                End Try

                                ' List.Contains compares case-sensitively, so the WMI value and
                                ' the interface value must agree in case to match.
                                If adapterAddresses.Contains(physicalAddress) Then
                                    Dim ipv4Properties As IPv4InterfaceProperties = nic.GetIPProperties().GetIPv4Properties()

                                    ' A strictly lower index is needed to replace the current
                                    ' pick, so on ties the first interface listed wins.
                                    If Not ipv4Properties Is Nothing AndAlso ipv4Properties.Index < bestIndex Then
                                        bestIndex = ipv4Properties.Index
                                        bestAddress = physicalAddress
                                    End If
                                End If
                            End If
                        End If
                    Next

                    formatted = ""

                    If bestAddress.Length > 0 Then
                        Dim j As Integer = 0

                        ' Same pairing as above, applied to the chosen address for the cached
                        ' result.
                        For j = 0 To bestAddress.Length \ 2 - 1
                            If j > 0 Then
                                formatted += dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(22780)
                            End If

                            formatted += bestAddress.Substring(j * 2, 2)
                        Next

                        TP5wjppiqt = formatted
                    Else
                        TP5wjppiqt = rdkCe5JDa3()
                    End If
                Catch
                    TP5wjppiqt = rdkCe5JDa3()
                End Try

                jFEw3497TA = True

                If TP5wjppiqt = String.Empty Then
                    TP5wjppiqt = ""
                End If
            End If

            Return TP5wjppiqt
        End Function

        ''' <summary>
        ''' Returns the property from the first instance of the class whose read does not throw. An
        ''' instance that throws is skipped, a missing or failing class gives "", and an empty value
        ''' read without error still ends the search.
        ''' </summary>
        Friend Shared Function o0MCDnitow(className As String, propertyName As String) As String
            Dim value As String = ""

            Try
                Dim wmiClass As ManagementClass = New ManagementClass(className)
                Dim instances As ManagementObjectCollection = wmiClass.GetInstances()

                For Each instance As ManagementObject In instances
                    If value = "" Then
                        Try
                            value = instance(propertyName).ToString()
                            Exit For
                        Catch
                            value = ""
                        End Try
                    End If
                Next
            Catch
                value = ""
            End Try

            Return value
        End Function

        ''' <summary>
        ''' Same first-readable-instance rule as o0MCDnitow, over a collection that has already been
        ''' fetched, so several properties can share one query.
        ''' </summary>
        Friend Shared Function seMCSgyBuN(instances As ManagementObjectCollection, propertyName As String) As String
            Dim value As String = ""

            Try
                For Each instance As ManagementObject In instances
                    If value = "" Then
                        Try
                            value = instance(propertyName).ToString()
                            Exit For
                        Catch
                            value = ""
                        End Try
                    End If
                Next
            Catch
                value = ""
            End Try

            Return value
        End Function

        ''' <summary>
        ''' Lists all instances of the class; errors are not caught here but by the callers.
        ''' </summary>
        Friend Shared Function iKECUIwBRS(className As String) As ManagementObjectCollection
            Dim wmiClass As ManagementClass = New ManagementClass(className)
            Dim instances As ManagementObjectCollection = wmiClass.GetInstances()
            Return instances
        End Function

        ''' <summary>
        ''' Joins four properties of one shared instance list into a cached string; the flag is set
        ''' first, so a failure caches "".
        ''' </summary>
        Private Shared Function QCYCAG3lZr() As String
            If Not E9iw465wVE Then
                Try
                    E9iw465wVE = True
                    Dim instances As ManagementObjectCollection = iKECUIwBRS(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26300))
                    PMLwpXkFqU = seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25838)) + seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26324)) + seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26362)) + seMCSgyBuN(instances, dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26388))
                Catch
                    PMLwpXkFqU = ""
                End Try
            End If

            Return PMLwpXkFqU
        End Function

        ''' <summary>
        ''' Caches a single property read through o0MCDnitow; the flag is set before the read, so a
        ''' failure is not retried.
        ''' </summary>
        Private Shared Function dvgCup2mov() As String
            If Not DVwwX7e4Ha Then
                Try
                    DVwwX7e4Ha = True
                    ihawaJHa7u = o0MCDnitow(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26406), dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866))
                Catch
                    ihawaJHa7u = ""
                End Try
            End If

            Return ihawaJHa7u
        End Function

        ''' <summary>
        ''' Looks up a value for the first qualifying id in a second query's results. Later calls
        ''' return the cached field straight away, including the "" left by a failed first call.
        ''' </summary>
        Private Shared Function JJQCkhPA7F() As String
            If DXewgREjhP Then
                Return MZiwfRlRDR
            End If

            DXewgREjhP = True
            MZiwfRlRDR = ""

            Try
                Dim ids As New ArrayList()
                Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26452))

                For Each item As ManagementObject In searcher.Get()
                    ' An item qualifies when its id and status-like property are both present and
                    ' the status is neither of two excluded values.
                    If Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)) Is Nothing AndAlso Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)) Is Nothing AndAlso item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).ToString() <> dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26564) AndAlso item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).ToString() <> dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26574) Then
                        ids.Add(item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)).ToString())
                    End If
                Next

                Dim entrySearcher As ManagementObjectSearcher = New ManagementObjectSearcher(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26586))
                Dim results As ManagementObjectCollection = entrySearcher.Get()

                ' Ids are tried in query order; for each, the second result set is scanned for an
                ' entry whose id matches.
                For Each id As String In ids
                    For Each entry As ManagementObject In results
                        If Not entry(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26656)) Is Nothing Then
                            Dim entryId As String = entry(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26656)).ToString()

                            If entryId = id AndAlso Not entry(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866)) Is Nothing Then
                                Dim value As Object = entry(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866))

                                ' An empty value or one starting with character code 31 ends the
                                ' scan for this id only, and the outer loop moves on to the next
                                ' id.
                                If value Is Nothing OrElse value.ToString() = String.Empty OrElse value.ToString()(0) = Convert.ToChar(31) Then
                                    Exit For
                                End If

                                ' The first usable value is trimmed, cached and returned at once.
                                MZiwfRlRDR = value.ToString().Trim()
                                Return MZiwfRlRDR
                            End If
                        End If
                    Next
                Next
            Catch
                MZiwfRlRDR = ""
            End Try

            ' Reached when no id yields a usable value or the query throws; the cached field is ""
            ' in both cases.
            Return ""
        End Function

        ''' <summary>
        ''' True only if im1CTnNvpQ has already added this key to Ar0wZQ3OO7.
        ''' </summary>
        Friend Shared Function RujChqJHYv(key As String) As Boolean
            If Ar0wZQ3OO7.Contains(key) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Like JJQCkhPA7F, but it records a derived key for every matched value and returns the
        ''' first value whose item was not excluded by its description. Later calls return the
        ''' cached field.
        ''' </summary>
        Private Shared Function im1CTnNvpQ() As String
            If WcGw24l07E Then
                Return TQBwBSRfTT
            End If

            WcGw24l07E = True
            TQBwBSRfTT = ""
            Dim found As Boolean = False

            Try
                Dim ids As New ArrayList()
                Dim values As New Dictionary(Of String, String)()
                Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26452))
                Dim excluded As New Hashtable()

                For Each item As ManagementObject In searcher.Get()
                    If Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)) Is Nothing AndAlso Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)) Is Nothing AndAlso item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).ToString() <> dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26564) AndAlso item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).ToString() <> dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26574) Then
                        Dim include As Boolean = True

                        ' An item whose description equals a given value, or whose upper-cased
                        ' description contains either of two substrings, is marked excluded. It is
                        ' still listed so that its key is recorded.
                        If Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26666)) Is Nothing AndAlso item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26666)).ToString() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26688) Then
                            include = False
                        End If

                        If include Then
                            If Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26666)) Is Nothing Then
                                Dim description As String = item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26666)).ToString().ToUpper()

                                If description.IndexOf(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26722)) >= 0 OrElse description.IndexOf(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26746)) >= 0 Then
                                    include = False
                                End If
                            End If
                        End If

                        ids.Add(item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)).ToString())

                        If Not item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866)) Is Nothing AndAlso item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866)).ToString().Trim().Length > 0 Then
                            ' Only non-blank values are stored, trimmed and keyed by id; later
                            ' duplicates overwrite earlier ones.
                            values(item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)).ToString()) = item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25866)).ToString().Trim()

                            If Not include Then
                                ' Hashtable.Add throws if the same id appears twice, which sends
                                ' control to the outer Catch and stops the scan.
                                excluded.Add(item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)).ToString(), item(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26514)).ToString())
                            End If
                        End If
                    End If
                Next

                ' Each id is matched against this second result set; the collection is enumerated
                ' once per id.
                searcher = New ManagementObjectSearcher(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26586))
                Dim results As ManagementObjectCollection = searcher.Get()

                For Each id As String In ids
                    For Each entry As ManagementObject In results
                        If Not entry(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26656)) Is Nothing Then
                            Dim entryId As String = entry(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26656)).ToString()

                            If entryId = id AndAlso values.ContainsKey(entryId) Then

                                Dim hash() As Byte = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.ANVIDlKBVx(Encoding.Unicode.GetBytes(values(entryId)))
                                Dim key As String = hash(3).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                                key += hash(11).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                                ' A duplicate key also throws and ends the scan through the outer
                                ' Catch, keeping whatever result was already found.
                                Ar0wZQ3OO7.Add(key, key)

                                ' Only the first non-excluded match becomes the result; keys are
                                ' still added for every match after it.
                                If Not found AndAlso Not excluded.ContainsKey(entryId) Then
                                    found = True
                                    TQBwBSRfTT = values(entryId)
                                End If
                            End If
                        End If
                    Next
                Next
            Catch
            End Try

            ' If nothing was found, or the scan stopped before a match, "" is returned while the
            ' cached field stays "".
            If found Then
                Return TQBwBSRfTT
            End If

            Return ""
        End Function

        ''' <summary>
        ''' Returns a cached value from the first instance whose property is present and survives
        ''' the filters: it must not contain a given substring, and a second property must not equal
        ''' either of two values. A value cleared by a filter lets the loop try the next instance.
        ''' </summary>
        Private Shared Function xKNCJnnoGk() As String
            If Not bJTw7NkVJ4 Then
                bJTw7NkVJ4 = True

                Try
                    Dim value As String = String.Empty
                    Dim wmiClass As ManagementClass = New ManagementClass(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26768))
                    Dim instances As ManagementObjectCollection = wmiClass.GetInstances()

                    For Each instance As ManagementObject In instances
                        Try
                            If value = String.Empty AndAlso Not instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26802)) Is Nothing AndAlso Not instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26802)).Value Is Nothing Then
                                value = instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26802)).Value.ToString()

                                If value.Length > 0 AndAlso value.IndexOf(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26828)) >= 0 Then
                                    value = ""
                                End If

                                If Not instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)) Is Nothing AndAlso Not instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).Value Is Nothing Then
                                    If instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).Value.ToString() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26564) Then
                                        value = ""
                                    End If

                                    If instance.Properties(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26534)).Value.ToString() = dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(26574) Then
                                        value = ""
                                    End If
                                End If

                                If value.Length = 0 Then
                                    value = String.Empty
                                Else
                                    Exit For
                                End If
                            End If
                        Catch
                        End Try
                    Next

                    If value = String.Empty Then
                        value = ""
                    End If

                    rHjwQKqnoO = value

                    ' Keeps only the text after the last backslash; for example "A\B" becomes "B",
                    ' and text with no backslash is kept whole.
                    If rHjwQKqnoO.Length > 0 Then
                        Dim parts() As String = rHjwQKqnoO.Split(New Char() {"\"c})
                        rHjwQKqnoO = parts(parts.Length - 1)
                    End If
                Catch
                    rHjwQKqnoO = ""
                End Try
            End If

            Return rHjwQKqnoO
        End Function

        ''' <summary>
        ''' Fills an unmanaged buffer sized for a structure through zHLCNhXKGj, reads the structure
        ''' back, and joins its first HCJev1ssnc bytes, each formatted, into one string. Returns ""
        ''' on any failure.
        ''' </summary>
        Friend Shared Function pTtCjoTSSy() As String
            Dim address As String = String.Empty

            Try
                Dim size As Long = System.Runtime.InteropServices.Marshal.SizeOf(System.Type.GetTypeFromHandle(OZxTKXuvsl9D34LWhP.eUSyMrHINaKJgywaWM.e53w34m968awCm9P85taUZe(33554496)))
                Dim buffer As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal(New IntPtr(size))
                Dim result As Integer = zHLCNhXKGj(buffer, size)

                ' On result 111 the buffer is reallocated using the current size and the call is
                ' tried once more.
                If result = 111 Then
                    buffer = System.Runtime.InteropServices.Marshal.ReAllocHGlobal(buffer, New IntPtr(size))
                    result = zHLCNhXKGj(buffer, size)
                End If

                ' Only a result of 0 counts as success; any other result frees the buffer and
                ' leaves the address empty.
                If result = 0 Then
                    Dim pointer As IntPtr = buffer
                    ' The cast expects the resolved type to be jmqavRnNpJekGlRias; the read starts
                    ' at the beginning of the buffer.
                    Dim info As jmqavRnNpJekGlRias = CType(System.Runtime.InteropServices.Marshal.PtrToStructure(pointer, System.Type.GetTypeFromHandle(OZxTKXuvsl9D34LWhP.eUSyMrHINaKJgywaWM.e53w34m968awCm9P85taUZe(33554496))), jmqavRnNpJekGlRias)

                    ' The count field limits how many bytes of the array are used, and each byte
                    ' adds one formatted piece.
                    For i As Integer = 0 To CLng(info.HCJev1ssnc) - 1
                        address += info.SoYedfJbGW(i).ToString(dl4pTOyHsMQbSo8Rxd.bymALRf1lpiBkvXQPs.zGXIA1HMDI(25420))
                    Next

                    System.Runtime.InteropServices.Marshal.FreeHGlobal(buffer)
                Else
                    System.Runtime.InteropServices.Marshal.FreeHGlobal(buffer)
                End If
            Catch
            End Try

            If address = String.Empty Then
                address = ""
            End If

            Return address
        End Function

        Private d15CyV5dyB As UInteger = 1UI

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Returns a fixed True; the five methods below likewise return fixed True or False.
        ''' </summary>
        Friend Shared Function N2PC3O0F7m() As Boolean
            Return True
        End Function

        Friend Shared Function GovC6t2djA() As Boolean
            Return False
        End Function

        Friend Shared Function rQQCp34wam() As Boolean
            Return True
        End Function

        Friend Shared Function iw7C4Ss9iR() As Boolean
            Return False
        End Function

        Friend Shared Function PitCaM4WZL() As Boolean
            Return True
        End Function

        Friend Shared Function BMBCXgO7vy() As Boolean
            Return False
        End Function

        Partial Friend Class EF3bMopfpgvrUKqaF8

            Friend Shared BmPwmpTHUU As String
            Friend Shared gucwO3oo6v As String
            Friend Shared yCLwWlu1PM As String
            Friend Shared XSmwHei3bU As String
            Friend Shared vDwwl2mwuW As String
            Friend Shared XbAwVENURC As String
            Friend Shared y6kwb2NPE1 As String
            Friend Shared JlAwR0WhBD As String
            Friend Shared nApw5TFl4T As String
            Friend Shared dR9wFWMZGK As String
            Friend Shared FBBwGX0bC7 As String
            Friend Shared hebw1isChX As String
            Friend Shared H9Swx1k7d9 As String
            Friend Shared qOLwPO965Q As String
            Friend Shared Yh6wiwPAkm As String
            Friend Shared sYLwoNlRmH As String
            Friend Shared XiXwvDQyw1 As String
            Friend Shared wq6wdjpfPa As String
            Friend Shared V2fwroyM79 As String
            Friend Shared dKwwyIU6aH As String
            Friend Shared ypKwzcg6nw As String
            Friend Shared SjXnKjXV82 As String
            Friend Shared jlXnMuSWU4 As String
            Friend Shared OdGnYQYdCZ As String
            Friend Shared NGsntFNXFl As String
            Friend Shared Abpn0v0Uhr As String
            Friend Shared h8vn8rkL59 As String
            Friend Shared D9ensX4CZv As String
            Friend Shared uIhnI9jrEx As String
            Friend Shared snAncpyLZO As String
            Friend Shared aAonCl3Yp2 As String
            Friend Shared sLpnwV6gO6 As String
            Friend Shared U0dnnVBKGv As String
            Friend Shared PRAnLtKd4L As String
            Friend Shared nQtnqiuTLH As String
            Friend Shared dNineKQfO5 As String
            Friend Shared VW8n9x01HC As String
            Friend Shared aV6nETUQ32 As String
            Friend Shared NEEnDPhQ3u As String
            Friend Shared VOFnSmbTMy As String

            ''' <summary>
            ''' Each construction runs this static call on UVtDayhVNoqZKeCXpn.DVP0faty7xXoVpdWlB
            ''' before the instance is usable.
            ''' </summary>
            Public Sub New()
                UVtDayhVNoqZKeCXpn.DVP0faty7xXoVpdWlB.SLV0fFIsptsZtjvFft17()
            End Sub

        End Class

    End Class

End Namespace
