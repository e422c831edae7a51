' This class derives from LicenseProvider and saves and recovers a serialized key object of type
' r33nOfPftKqdPKUB75 in several places: per-user registry subkeys, a file beside the assembly that
' hosts a given type, lettered folders under the documents folder and on qualifying drives, and a
' file under the common application data folder. Each reader takes a ByRef candidate and replaces
' it only when a newly loaded object has a strictly larger Q5DnXq74CY, so calling several readers
' in turn keeps the highest one. lsicQ7p4kI writes the same serialized text to all of those
' places. Every load and save passes the shared arrays UcaCz0kcdj and VTHwKi1HX0 to QypnU4JE4i or
' LOAnTQjIIi. Qbicaoelbe separately checks a stored 29-character code, segment by segment, against
' codes computed by other methods.
Imports EvsaRio
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Text
Imports System.Reflection
Imports dl4pTOyHsMQbSo8Rxd

Namespace Global.RrPWtEOJghFsgbBv43
Partial Class hBTG1tabeOkMWWKRli
    Inherits LicenseProvider

#Region "#REGION SUITE VELDENIA -- REGISTRY ENTRIES"

    ''' <summary>
    ''' Shared byte arrays passed unchanged to every QypnU4JE4i load and LOAnTQjIIi save in this
    ''' class, so readers and writers here always use the same pair.
    ''' </summary>
    Friend Shared UcaCz0kcdj As Byte()
    Friend Shared VTHwKi1HX0 As Byte()
    ''' <summary>
    ''' Default identifier: used as the registry subkey prefix, as the program data file name and as
    ''' the folder-letter seed whenever no config directory is supplied.
    ''' </summary>
    Friend Shared JEhwUsAS8s As String
    ''' <summary>
    ''' Second identifier. It is read or written only when blUseCurrentUser is True, in piLcXvu7rN,
    ''' QF2cB6fCsH and the first registry block of lsicQ7p4kI.
    ''' </summary>
    Friend Shared TKWwAbRSZK As String

    ''' <summary>
    ''' Compares myParam.Y2kLqfUN9h with a code from L9ncoTUQKr and counts the enabled segments that
    ''' differ. If the count exceeds the tolerance D6LL95mIWI, it retries with HufcPmJXWA, then
    ''' u6UcFioVVl, then a whole-string match against l25cGfhOgb. The final count is tested against
    ''' intValue. Example: with D6LL95mIWI = 1 and two mismatches, 1 - 2 &lt; 0 triggers the retry.
    ''' If HufcPmJXWA leaves one mismatch, the checks stop, and the method returns True only if
    ''' intValue is at least 1. Y2kLqfUN9h must have at least 29 characters or Substring throws.
    ''' </summary>
    Friend Shared Function Qbicaoelbe(ByVal intValue As Integer, ByVal myParam As T0E395LMMv8m37cJKo, ByRef blFoundMachine As Boolean, ByRef blFoundHospitalCode As Boolean, ByRef blFoundTaxID As Boolean, ByRef blFoundDLLHash As Boolean, ByRef blFoundSQLServer As Boolean, ByRef blFoundSuiteVersion As Boolean) As Boolean
        Dim intFlagCount As Integer
        Dim strCompare As String

        blFoundMachine = False
        blFoundHospitalCode = False
        blFoundTaxID = False
        blFoundDLLHash = False
        blFoundSQLServer = False
        blFoundSuiteVersion = False
        ' The blFound outputs are set only from this first comparison; the later retries change
        ' only intFlagCount.
        strCompare = L9ncoTUQKr(myParam.WfTLK4HT6l, myParam.vY8LMjIBUE, myParam.QaDLIE9ZxM, myParam.LUnnzso79o, myParam.pfhLYBXLWY, myParam.c9RLtRJRbJ, True)
        ' Length 29 holds six four-character segments at offsets 0, 5, 10, 15, 20 and 25. The
        ' single characters at 4, 9, 14, 19 and 24 are never compared.
        If strCompare.Length = 29 Then
            intFlagCount = 0
            ' A mismatch counts only when that segment's enable flag in myParam is True. The
            ' following found-flag line records a match regardless of the enable flag.
            If myParam.pfhLYBXLWY = True AndAlso Not myParam.Y2kLqfUN9h.Substring(0, 4) = strCompare.Substring(0, 4) Then
                intFlagCount += 1
            End If
            If myParam.Y2kLqfUN9h.Substring(0, 4) = strCompare.Substring(0, 4) Then blFoundSQLServer = True
            If myParam.WfTLK4HT6l = True AndAlso Not myParam.Y2kLqfUN9h.Substring(5, 4) = strCompare.Substring(5, 4) Then
                intFlagCount += 1
            End If
            If myParam.Y2kLqfUN9h.Substring(5, 4) = strCompare.Substring(5, 4) Then blFoundMachine = True
            ' The segment at offset 10 is not counted as a mismatch when IURC9xhU8C accepts the
            ' stored text, and that same test also sets blFoundHospitalCode.
            If myParam.vY8LMjIBUE = True AndAlso Not myParam.Y2kLqfUN9h.Substring(10, 4) = strCompare.Substring(10, 4) AndAlso Not IURC9xhU8C(myParam.Y2kLqfUN9h.Substring(10, 4)) Then
                intFlagCount += 1
            End If
            If myParam.Y2kLqfUN9h.Substring(10, 4) = strCompare.Substring(10, 4) Then
                blFoundHospitalCode = True
            Else
                If IURC9xhU8C(myParam.Y2kLqfUN9h.Substring(10, 4)) = True Then blFoundHospitalCode = True
            End If
            If myParam.QaDLIE9ZxM = True AndAlso Not myParam.Y2kLqfUN9h.Substring(15, 4) = strCompare.Substring(15, 4) Then
                intFlagCount += 1
            End If
            If myParam.Y2kLqfUN9h.Substring(15, 4) = strCompare.Substring(15, 4) Then blFoundTaxID = True
            ' The segment at offset 20 is tolerated the same way when RujChqJHYv accepts it. That
            ' case sets blFoundDLLHash without a literal match.
            If myParam.LUnnzso79o = True AndAlso Not myParam.Y2kLqfUN9h.Substring(20, 4) = strCompare.Substring(20, 4) AndAlso Not RujChqJHYv(myParam.Y2kLqfUN9h.Substring(20, 4)) Then
                intFlagCount += 1
            End If
            If myParam.Y2kLqfUN9h.Substring(20, 4) = strCompare.Substring(20, 4) Then
                blFoundDLLHash = True
            Else
                If RujChqJHYv(myParam.Y2kLqfUN9h.Substring(20, 4)) = True Then blFoundDLLHash = True
            End If
            If myParam.c9RLtRJRbJ = True AndAlso Not myParam.Y2kLqfUN9h.Substring(25, 4) = strCompare.Substring(25, 4) Then
                intFlagCount += 1
            End If
            If myParam.Y2kLqfUN9h.Substring(25, 4) = strCompare.Substring(25, 4) Then blFoundSuiteVersion = True

            ' A negative result means more enabled segments differ than D6LL95mIWI allows, so the
            ' alternative computations are tried in order.
            If myParam.D6LL95mIWI - intFlagCount < 0 Then
                strCompare = HufcPmJXWA(myParam.WfTLK4HT6l, myParam.vY8LMjIBUE, myParam.QaDLIE9ZxM, myParam.LUnnzso79o, myParam.pfhLYBXLWY, myParam.c9RLtRJRbJ, True)
                ' If this code is not 29 characters long, intFlagCount keeps the count from the
                ' first comparison and the next fallback is reached.
                If strCompare.Length = 29 Then

                    ' The recount starts from zero and applies no IURC9xhU8C or RujChqJHYv
                    ' exemptions, so every differing enabled segment counts.
                    intFlagCount = 0
                    If myParam.pfhLYBXLWY = True AndAlso Not myParam.Y2kLqfUN9h.Substring(0, 4) = strCompare.Substring(0, 4) Then
                        intFlagCount += 1
                    End If
                    If myParam.WfTLK4HT6l = True AndAlso Not myParam.Y2kLqfUN9h.Substring(5, 4) = strCompare.Substring(5, 4) Then
                        intFlagCount += 1
                    End If

                    If myParam.vY8LMjIBUE = True AndAlso Not myParam.Y2kLqfUN9h.Substring(10, 4) = strCompare.Substring(10, 4) Then
                        intFlagCount += 1
                    End If

                    If myParam.QaDLIE9ZxM = True AndAlso Not myParam.Y2kLqfUN9h.Substring(15, 4) = strCompare.Substring(15, 4) Then
                        intFlagCount += 1
                    End If

                    If myParam.LUnnzso79o = True AndAlso Not myParam.Y2kLqfUN9h.Substring(20, 4) = strCompare.Substring(20, 4) Then
                        intFlagCount += 1
                    End If

                    If myParam.c9RLtRJRbJ = True AndAlso Not myParam.Y2kLqfUN9h.Substring(25, 4) = strCompare.Substring(25, 4) Then
                        intFlagCount += 1
                    End If

                End If

                If myParam.D6LL95mIWI - intFlagCount < 0 Then
                    ' The third computation is reached only if the second still leaves too many
                    ' mismatches, and it is counted the same strict way.
                    strCompare = u6UcFioVVl(myParam.WfTLK4HT6l, myParam.vY8LMjIBUE, myParam.QaDLIE9ZxM, myParam.LUnnzso79o, myParam.pfhLYBXLWY, myParam.c9RLtRJRbJ, True)
                    If strCompare.Length = 29 Then
                        intFlagCount = 0
                        If myParam.pfhLYBXLWY = True AndAlso Not myParam.Y2kLqfUN9h.Substring(0, 4) = strCompare.Substring(0, 4) Then
                            intFlagCount += 1
                        End If
                        If myParam.WfTLK4HT6l = True AndAlso Not myParam.Y2kLqfUN9h.Substring(5, 4) = strCompare.Substring(5, 4) Then
                            intFlagCount += 1
                        End If

                        If myParam.vY8LMjIBUE = True AndAlso Not myParam.Y2kLqfUN9h.Substring(10, 4) = strCompare.Substring(10, 4) Then
                            intFlagCount += 1
                        End If

                        If myParam.QaDLIE9ZxM = True AndAlso Not myParam.Y2kLqfUN9h.Substring(15, 4) = strCompare.Substring(15, 4) Then
                            intFlagCount += 1
                        End If

                        If myParam.LUnnzso79o = True AndAlso Not myParam.Y2kLqfUN9h.Substring(20, 4) = strCompare.Substring(20, 4) Then
                            intFlagCount += 1
                        End If

                        If myParam.c9RLtRJRbJ = True AndAlso Not myParam.Y2kLqfUN9h.Substring(25, 4) = strCompare.Substring(25, 4) Then
                            intFlagCount += 1
                        End If

                    End If
                    If myParam.D6LL95mIWI - intFlagCount < 0 Then
                        ' As a last resort, the whole stored string must equal l25cGfhOgb exactly.
                        ' Equality clears the count, except when the value equals the string
                        ' returned for 23948.
                        strCompare = l25cGfhOgb()
                        If myParam.Y2kLqfUN9h = strCompare AndAlso strCompare <> bymALRf1lpiBkvXQPs.zGXIA1HMDI(23948) Then intFlagCount = 0
                    End If

                End If

            End If
            ' The final test uses intValue rather than D6LL95mIWI, so the caller sets how many
            ' mismatches still pass.
            If intValue - intFlagCount < 0 Then
                Return False
            End If
        Else
            ' An unusable first computation rejects at once, leaving every blFound output False.
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Reads the TKWwAbRSZK subkey first when asked, then the JEhwUsAS8s subkey. Replacement needs
    ''' a strictly larger Q5DnXq74CY, so on a tie the earlier read is kept.
    ''' </summary>
    Friend Shared Sub piLcXvu7rN(ByRef Picker1 As r33nOfPftKqdPKUB75, ByVal strAppIdentifier As String, ByVal blUseCurrentUser As Boolean)
        If (blUseCurrentUser = True) Then

            R1PcfNV3pJ(Picker1, strAppIdentifier, TKWwAbRSZK)

        End If
        R1PcfNV3pJ(Picker1, strAppIdentifier, JEhwUsAS8s)

    End Sub


    ''' <summary>
    ''' Opens HKEY_CURRENT_USER at base &amp; strIdentifier &amp; suffix, reads the string value
    ''' named by 23024 and loads it into a new object. Any failure, such as a missing value, a
    ''' non-string value or a failed load, is swallowed, and Picker1 stays unchanged.
    ''' </summary>
    Friend Shared Sub R1PcfNV3pJ(ByRef Picker1 As r33nOfPftKqdPKUB75, ByVal strAppIdentifier As String, ByVal strIdentifier As String)
        'try to get a key from a subkey of the current user
        Try
            Dim subKeyName As String = EF3bMopfpgvrUKqaF8.BmPwmpTHUU
            Dim subKeyAlternate As String = EF3bMopfpgvrUKqaF8.yCLwWlu1PM
            Dim subkey1_Master As String = strIdentifier & bymALRf1lpiBkvXQPs.zGXIA1HMDI(24008)
            Dim key_Hklm As RegistryKey = Nothing
            key_Hklm = Registry.CurrentUser

            Dim subKey_Hklm As RegistryKey = Nothing
            'use both base keys only if no application identifier is given
            If (strAppIdentifier Is Nothing) Then
                subKey_Hklm = key_Hklm.OpenSubKey(subKeyName & subkey1_Master, False)
                If (subKey_Hklm Is Nothing) Then
                    subKey_Hklm = key_Hklm.OpenSubKey(subKeyAlternate & subkey1_Master, False)
                End If
            Else
                subKey_Hklm = key_Hklm.OpenSubKey(strAppIdentifier & subkey1_Master, False)
            End If
            If (subKey_Hklm IsNot Nothing) Then
                Dim p As New r33nOfPftKqdPKUB75
                p.QypnU4JE4i(DirectCast(subKey_Hklm.GetValue(bymALRf1lpiBkvXQPs.zGXIA1HMDI(23024)), String), UcaCz0kcdj, VTHwKi1HX0)
                ' The first key found is adopted outright. After that, a later key replaces it
                ' only with a strictly larger Q5DnXq74CY.
                If (Picker1 Is Nothing) Then
                    Picker1 = p
                End If
                'check the count
                If (p.Q5DnXq74CY > Picker1.Q5DnXq74CY) Then
                    Picker1 = p
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Looks for a key in two places: a file beside the assembly that hosts objType, then lettered
    ''' folders under the documents folder and each qualifying drive. Each place has its own Try, so
    ''' a failure beside the assembly still lets the folder search run.
    ''' </summary>
    Friend Shared Sub HvFcgTGcuZ(ByRef Picker1 As r33nOfPftKqdPKUB75, ByVal objType As Type, ByVal strConfigDirectory As String)
        ' A non-empty strConfigDirectory overrides JEhwUsAS8s as the identifier and as the seed
        ' for the starting letter.
        Dim strIdentifier As String = JEhwUsAS8s

        If (strConfigDirectory IsNot Nothing) Then
            If (strConfigDirectory.Length > 0) Then
                strIdentifier = strConfigDirectory
            End If
        End If


        Try
            'try to get a key from static structure in the assembly's folder hosting the type

            If (bymALRf1lpiBkvXQPs.SOfITQKKYN(objType.Assembly).ToString().Length > 0 AndAlso File.Exists(bymALRf1lpiBkvXQPs.SOfITQKKYN(objType.Assembly).ToString)) Then

                Dim p As New r33nOfPftKqdPKUB75
                Dim value As String

                value = OBscz9jZQm(Path.GetDirectoryName(bymALRf1lpiBkvXQPs.SOfITQKKYN(objType.Assembly).ToString), strIdentifier)

                If (value IsNot Nothing AndAlso value.Length > 0) Then
                    p.QypnU4JE4i(value, UcaCz0kcdj, VTHwKi1HX0)
                    If (Picker1 Is Nothing) Then
                        Picker1 = p
                    End If

                    If (p.Q5DnXq74CY > Picker1.Q5DnXq74CY) Then
                        Picker1 = p
                    End If
                End If
            End If
        Catch
        End Try


        'try to get a key from a physical drive
        Try
            'get the first letter of the config directory
            Dim bytes As Byte()
            Dim letterAsByte As Integer
            ' An empty identifier makes bytes(0) throw, and the outer Catch then skips both the
            ' documents folder and the drive search.
            bytes = System.Text.Encoding.UTF8.GetBytes(strIdentifier)
            letterAsByte = bytes(0)
            letterAsByte = letterAsByte And &HFF
            'handle extended chars
            If (letterAsByte > 26) Then
                letterAsByte = letterAsByte And &HF
            End If
            letterAsByte = letterAsByte + 64
            'search the user's documents folder first
            ReadKeyFromLetterFolders(Environment.GetFolderPath(Environment.SpecialFolder.Personal), strIdentifier, letterAsByte, Picker1)

            'get the drives of the machine
            Dim drivesList() As DriveInfo
            drivesList = DriveInfo.GetDrives

            'iterate the list
            For Each drive As DriveInfo In drivesList
                Try
                    ' Only drives that are ready and whose format and uppercased type equal the
                    ' strings returned for 24014 and 24026 are searched. Each drive has its own
                    ' Try, so one failing drive does not stop the loop.
                    If (drive.IsReady AndAlso drive.DriveFormat = bymALRf1lpiBkvXQPs.zGXIA1HMDI(24014) AndAlso ((drive.DriveType).ToString.ToUpper) = bymALRf1lpiBkvXQPs.zGXIA1HMDI(24026)) Then
                        ReadKeyFromLetterFolders(drive.Name, strIdentifier, letterAsByte, Picker1)
                    End If
                Catch

                End Try
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Walks all 26 letters once, starting at the letter after letterAsByte and wrapping from "Z"
    ''' back to "A". For each letter it lists directories matching that letter plus a fixed pattern
    ''' and uses only the first match. The same walk is used by WriteKeyToLetterFolders, so a read
    ''' with the same identifier visits folders in the same order as the write.
    ''' </summary>
    Private Shared Sub ReadKeyFromLetterFolders(ByVal strRoot As String, ByVal strConfigDirectory As String, ByVal letterAsByte As Integer, ByRef retKey As r33nOfPftKqdPKUB75)
        Try
            Dim strPath As String
            Dim androidExeNames() As String
            Dim p As r33nOfPftKqdPKUB75
            Dim value As String

            'iterate characters 'A' to 'Z'

            Dim c As Byte
            c = CType(letterAsByte, Byte)
            For counter = 0 To 25
                c += CByte(1)
                ' c is at most 90 before the increment, so the Byte never overflows, and 91 wraps
                ' to 65.
                If (c > CByte(90)) Then c = CByte(65)
                ' If GetDirectories throws, for example when access is denied, the outer Catch
                ' ends the whole search for this root.
                androidExeNames = Directory.GetDirectories(strRoot, System.Text.Encoding.ASCII.GetString(New Byte() {c}) & bymALRf1lpiBkvXQPs.zGXIA1HMDI(24040))

                If (androidExeNames IsNot Nothing AndAlso androidExeNames.Length > 0) Then

                    Try
                        strPath = androidExeNames(0)
                        p = New r33nOfPftKqdPKUB75
                        value = OBscz9jZQm(strPath, strConfigDirectory)
                        ' An empty or missing value ends the whole search for this root, not only
                        ' this letter.
                        If (value Is Nothing OrElse value.Length <= 0) Then Exit Sub
                        p.QypnU4JE4i(value, UcaCz0kcdj, VTHwKi1HX0)

                        If (retKey Is Nothing) Then
                            retKey = p
                        End If

                        If (p.Q5DnXq74CY > retKey.Q5DnXq74CY) Then
                            retKey = p
                        End If
                        ' Only the first folder found is used, whether or not its key replaced
                        ' retKey.
                        Exit For

                    Catch
                        Exit For
                    End Try
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Checks the program data files in the opposite order to piLcXvu7rN, JEhwUsAS8s first, so on a
    ''' tie the JEhwUsAS8s file wins.
    ''' </summary>
    Friend Shared Sub QF2cB6fCsH(ByRef Picker1 As r33nOfPftKqdPKUB75, ByVal strAppIdentifier As String, ByVal blUseCurrentUser As Boolean)
        dV8c2qTeP1(Picker1, strAppIdentifier, JEhwUsAS8s)
        If (blUseCurrentUser = True) Then

            dV8c2qTeP1(Picker1, strAppIdentifier, TKWwAbRSZK)

        End If

    End Sub


    ''' <summary>
    ''' Builds the path by plain concatenation with no separator added, so the directory and
    ''' identifier strings must carry their own separators. The file bytes are decoded as UTF-16,
    ''' matching the Encoding.Unicode write at the end of lsicQ7p4kI.
    ''' </summary>
    Friend Shared Sub dV8c2qTeP1(ByRef Picker1 As r33nOfPftKqdPKUB75, ByVal strAppIdentifier As String, ByVal strIdentifier As String)
        Dim strTargetDir As String
        Try

            strTargetDir = EF3bMopfpgvrUKqaF8.XSmwHei3bU
            If (strAppIdentifier IsNot Nothing) Then

                strTargetDir = strAppIdentifier
            End If
            If File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & strTargetDir & strIdentifier) Then

                Dim p As New r33nOfPftKqdPKUB75
                p.QypnU4JE4i(Encoding.Unicode.GetString(oavCYY1xpW(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & strTargetDir & strIdentifier)), UcaCz0kcdj, VTHwKi1HX0)
                If (Picker1 Is Nothing) Then

                    Picker1 = p
                End If
                If (p.Q5DnXq74CY > Picker1.Q5DnXq74CY) Then

                    Picker1 = p
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Writes Picker1 to every store: the TKWwAbRSZK registry subkey if requested, the registry
    ''' subkey for the target directory, the file beside the assembly, the lettered folders, and the
    ''' program data file. Each store has its own Try, so one failure does not stop the rest. A
    ''' Nothing Picker1 fails in every block, and nothing is written.
    ''' </summary>
    Friend Shared Sub lsicQ7p4kI(ByRef Picker1 As r33nOfPftKqdPKUB75, ByVal objType As Type, ByVal blUseCurrentUser As Boolean, ByVal strConfigDirectory As String)

        Dim strTargetDir As String
        strTargetDir = JEhwUsAS8s
        If (strConfigDirectory IsNot Nothing) Then
            If (strConfigDirectory.Length > 0) Then
                strTargetDir = strConfigDirectory
            End If
        End If
        If (blUseCurrentUser = True) Then

            Try
                'try to set key under the current user's identifier
                Dim keyBase As String
                Dim valueName As String
                Dim keyPath As String
                Dim key As RegistryKey
                Dim value As String

                keyBase = EF3bMopfpgvrUKqaF8.BmPwmpTHUU
                valueName = bymALRf1lpiBkvXQPs.zGXIA1HMDI(24008)
                keyPath = TKWwAbRSZK & valueName
                ' The key is opened read-only, created if missing, and then opened again writable
                ' whether or not it was just created.
                key = Registry.CurrentUser.OpenSubKey(keyBase & keyPath, False)
                If (key Is Nothing) Then
                    key = Registry.CurrentUser.CreateSubKey(keyBase & keyPath)
                End If
                key = Registry.CurrentUser.OpenSubKey(keyBase & keyPath, True)
                If (Not key Is Nothing) Then
                    value = Picker1.LOAnTQjIIi(UcaCz0kcdj, VTHwKi1HX0)

                    key.SetValue(bymALRf1lpiBkvXQPs.zGXIA1HMDI(23024), value)
                    key.Close()
                End If
            Catch

            End Try

        End If

        'save key under the target directory's identifier
        Try

            Dim keyBase As String
            Dim valueName As String
            Dim keyPath As String
            Dim key As RegistryKey
            Dim value As String

            ' The subkey is named from strTargetDir. piLcXvu7rN reads only subkeys named from
            ' TKWwAbRSZK and JEhwUsAS8s, so a key stored under a custom config directory is not
            ' among the subkeys it reads.
            keyBase = EF3bMopfpgvrUKqaF8.BmPwmpTHUU
            valueName = bymALRf1lpiBkvXQPs.zGXIA1HMDI(24008)
            keyPath = strTargetDir & valueName
            key = Registry.CurrentUser.OpenSubKey(keyBase & keyPath, False)
            If (key Is Nothing) Then key = Registry.CurrentUser.CreateSubKey(keyBase & keyPath)
            key = Registry.CurrentUser.OpenSubKey(keyBase & keyPath, True)
            If (Not key Is Nothing) Then
                value = Picker1.LOAnTQjIIi(UcaCz0kcdj, VTHwKi1HX0)
                key.SetValue(bymALRf1lpiBkvXQPs.zGXIA1HMDI(23024), value)
                key.Close()
            End If
        Catch

        End Try
        'try to set a key to a static structure in the assembly's folder hosting the type
        Try

            ' This writes to the same place HvFcgTGcuZ reads first, using the same assembly-path
            ' test.
            If (bymALRf1lpiBkvXQPs.SOfITQKKYN(objType.Assembly).ToString().Length > 0 AndAlso File.Exists(bymALRf1lpiBkvXQPs.SOfITQKKYN(objType.Assembly).ToString)) Then

                kV3cymljxK(Path.GetDirectoryName(bymALRf1lpiBkvXQPs.SOfITQKKYN(objType.Assembly).ToString()), strTargetDir, Picker1.LOAnTQjIIi(UcaCz0kcdj, VTHwKi1HX0))

            End If
        Catch

        End Try
        'save key in the physical drives
        Try
            'get the first letter of the config directory
            Dim bytes As Byte()
            Dim letterAsByte As Integer
            bytes = System.Text.Encoding.UTF8.GetBytes(strTargetDir)
            letterAsByte = bytes(0)

            letterAsByte = letterAsByte And &HFF
            'handle extended chars
            If (letterAsByte > 26) Then
                letterAsByte = letterAsByte And &HF
            End If
            letterAsByte = letterAsByte + 64
            'save the key file to the user's documents folder and to each matching drive
            Dim p As String
            ' The key is serialized once and the text is reused for the documents folder and every
            ' drive.
            p = Picker1.LOAnTQjIIi(UcaCz0kcdj, VTHwKi1HX0)
            WriteKeyToLetterFolders(Environment.GetFolderPath(Environment.SpecialFolder.Personal), strTargetDir, p, letterAsByte)
            'get the drives of the machine
            Dim drivesList() As DriveInfo
            drivesList = DriveInfo.GetDrives
            'iterate the list
            For Each drive As DriveInfo In drivesList
                Try
                    ' The drive filter matches the one in HvFcgTGcuZ, so writes reach the same
                    ' drives the reader searches.
                    If (drive.IsReady AndAlso drive.DriveFormat = bymALRf1lpiBkvXQPs.zGXIA1HMDI(24014) AndAlso (drive.DriveType.ToString.ToUpper) = bymALRf1lpiBkvXQPs.zGXIA1HMDI(24026)) Then

                        WriteKeyToLetterFolders(drive.Name, strTargetDir, p, letterAsByte)
                    End If
                Catch

                End Try
            Next
        Catch
        End Try

        'try to set key in the program data area
        Try
            Dim filestream As FileStream
            Dim bytArray() As Byte
            ' FileMode.Create overwrites an existing file. The path matches what dV8c2qTeP1 reads
            ' when no application identifier is given and the identifier equals strTargetDir.
            filestream = New FileStream(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & EF3bMopfpgvrUKqaF8.XSmwHei3bU & strTargetDir, FileMode.Create, FileAccess.ReadWrite)
            bytArray = System.Text.Encoding.Unicode.GetBytes(Picker1.LOAnTQjIIi(UcaCz0kcdj, VTHwKi1HX0))
            filestream.Write(bytArray, 0, bytArray.Length)
            filestream.Close()

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Uses the same letter walk as ReadKeyFromLetterFolders and writes only into the first
    ''' existing matching folder. If no folder matches, nothing is written, because no folder is
    ''' created.
    ''' </summary>
    Private Shared Sub WriteKeyToLetterFolders(ByVal strRoot As String, ByVal strConfigDirectory As String, ByVal strValue As String, ByVal letterAsByte As Integer)
        Try
            Dim strPath As String
            Dim androidExeNames() As String
            'iterate characters 'A' to 'Z'

            Dim c As Byte
            c = CType(letterAsByte, Byte)
            For counter = 0 To 25
                c += CByte(1)
                If (c > CByte(90)) Then c = CByte(65)
                androidExeNames = Directory.GetDirectories(strRoot, System.Text.Encoding.ASCII.GetString(New Byte() {c}) & bymALRf1lpiBkvXQPs.zGXIA1HMDI(24040))
                If (androidExeNames IsNot Nothing AndAlso androidExeNames.Length > 0) Then
                    ' Unlike the reader, a failed write here is swallowed and the walk continues
                    ' with the next letter.
                    Try
                        strPath = androidExeNames(0)
                        kV3cymljxK(strPath, strConfigDirectory, strValue)
                        Exit For

                    Catch
                    End Try

                End If
            Next

        Catch

        End Try
    End Sub

#End Region

End Class


End Namespace
