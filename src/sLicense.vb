Imports System
Imports System.IO
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Results of the last CheckLicense or IsValid call, shared by the whole process: IsValid fills
''' RegisteredTo, RegisteredType and ExpireDate, and CheckLicense fills Registered,
''' EnableApplication, DaysLeft and Version.
''' </summary>
Public Class sLicense

    ''' <summary>
    ''' Fallback date copied into the public ExpireDate whenever IsValid gets no key or rejects one.
    ''' </summary>
    Private Shared pGlobalExpireDate As Date
    Private Shared mIsTrial As Boolean

    Public Shared Registered As Boolean
    Public Shared EnableApplication As Boolean
    Public Shared DaysLeft As Integer
    Public Shared RegisteredTo As String
    Public Shared ExpireDate As Date
    Public Shared RegisteredType As String
    Public Shared Version As String

    ''' <summary>
    ''' TripleDES key and IV shared by MyEncrypt and MyDecrypt; bytes produced by one only come back
    ''' through the other when both run with the same values here.
    ''' </summary>
    Private Shared key() As Byte
    Private Shared iv() As Byte

    Public Shared Function IsTrial() As Boolean
        If Registered = True Then Return True
    End Function
    ''' <summary>
    ''' Reads the stored key, validates it and sets EnableApplication and DaysLeft. Every path that
    ''' returns normally leaves the application enabled; only an exception thrown inside the Try
    ''' disables it.
    ''' </summary>
    Public Shared Sub CheckLicense()
        Dim DaysSinceStart As Integer
        Dim key As Byte()

        ' Built from the product version, not from GetVersion's file version.
        sLicense.Version = "Cydetec Planner " & Application.ProductVersion

        Try
            ' GetKey yields Nothing when the registry path is missing and an empty array when the
            ' License value is absent; IsValid treats both as "no license".
            key = GetKey()
            If IsValid(key) Then

                Registered = True
                ' An Unlimited license skips the date check entirely, and 1000 stands in as its
                ' day count.
                If RegisteredType = "Unlimited" Then
                    EnableApplication = True
                    DaysLeft = 1000
                Else

                    ' Counts whole days from now until ExpireDate, so the value is positive while
                    ' expiry is still ahead; for example, an expiry ten days away gives 10, and
                    ' one two days past gives -2.
                    DaysSinceStart = DateDiff(DateInterval.Day, Now, ExpireDate)

                    ' Zero or fewer days only shows a notice; the application stays enabled with
                    ' DaysLeft forced to 1.
                    If DaysSinceStart < 1 Then
                        MsgBox("Your trial license has expired.  Please contact NORDERIO Group support for assistance. " & vbCrLf & _
                        "If you do nothing your license will truly expire 30 days from this date:" & vbCrLf & _
                        ExpireDate.ToString & vbCrLf & vbCrLf & _
                        "Thank you for using Cydetec Planner!")
                        EnableApplication = True
                        DaysLeft = 1
                    Else
                        EnableApplication = True
                        DaysLeft = DaysSinceStart
                        Exit Sub
                    End If

                End If
            Else
                ' No key, or one DecryptKey rejects, also leaves the application enabled with one
                ' day left, and Registered is not changed here.
                EnableApplication = True
                DaysLeft = 1
                Exit Sub
            End If

        Catch ex As System.Exception
            ' Reached for errors such as malformed base64 from GetKey, which escapes GetKey's own
            ' Try.
            MsgBox(ex.Message)
            EnableApplication = False
        End Try

    End Sub

    ''' <summary>
    ''' Seconds from 1/1/1970 midnight to dtCurTime, built from the TimeSpan's day, hour, minute and
    ''' second parts, so fractions of a second are dropped. For example, 2 days 3 h 4 min 5 s gives
    ''' ((2*24+3)*60+4)*60+5 = 183845. No time zone conversion is applied.
    ''' </summary>
    Public Shared Function GetEpochTime(ByVal dtCurTime As DateTime) As Long
        Dim dtLastRun As DateTime = Convert.ToDateTime("1/1/1970 12:00:00 AM")
        Dim tsDiff As TimeSpan = dtCurTime.Subtract(dtLastRun)
        '1. number of days -> iDiffSecs
        '2. number of hours * 3600 -> iDiffSecs
        '3. number of minutes * 60 -> iDiffSecs
        '4. number of seconds -> iDiffSecs
        Dim iDiffSecs As Long = ((tsDiff.Days * 24 + tsDiff.Hours) * 60 + tsDiff.Minutes) * 60 + tsDiff.Seconds
        Return iDiffSecs
    End Function

    ''' <summary>
    ''' The inverse of GetEpochTime: it adds sDigits seconds to the same 1970 base date.
    ''' </summary>
    Public Shared Function GetDateFromEpoch(ByVal sDigits As Long) As Date
        Dim dtLastRun As DateTime = Convert.ToDateTime("1/1/1970 12:00:00 AM")
        Dim tsDiff As TimeSpan = TimeSpan.FromSeconds(sDigits)

        Return dtLastRun.Add(tsDiff)
    End Function

    ''' <summary>
    ''' Reads the License string from a Settings subkey under HKLM\Software and base64-decodes it
    ''' after removing null characters.
    ''' </summary>
    Public Shared Function GetKey() As Byte()
        Dim key As String
        Dim PublicKey As String
        Dim pkey As RegistryKey

        Try
            ' OpenSubKey returns Nothing for a missing subkey, so the next call throws, and the
            ' Catch turns any such gap into a Nothing result.
            pkey = Registry.LocalMachine.OpenSubKey("Software")
            pkey = pkey.OpenSubKey("NORDERIO Group")
            pkey = pkey.OpenSubKey("Settings")
            ' A missing value yields the "" default, which decodes to an empty array.
            key = pkey.GetValue("License", "")
        Catch ex As System.Exception
            Return Nothing
        End Try

        Return System.Convert.FromBase64String(sLicense.StripNullCharacters(key))

    End Function

    ''' <summary>
    ''' Decrypts the key with DecryptKey and publishes its fields to the shared members on success,
    ''' or resets them on failure, returning the same verdict. The locals below share names with
    ''' shared fields, so the assignments use the sLicense prefix to reach the shared ones.
    ''' </summary>
    Public Shared Function IsValid(ByVal pKey() As Byte) As Boolean
        If pKey Is Nothing OrElse pKey.Length = 0 Then
            sLicense.ExpireDate = pGlobalExpireDate
            Return False
        End If

        Dim pTrial As Boolean = False
        Dim ExpireDate As Date
        Dim Version As String = ""
        Dim RegisteredTo As String = Nothing
        Dim RegType As String = Nothing
        Dim pVersion As String = Nothing
        Dim sVersion As String

        If DecryptKey(pKey, RegisteredTo, ExpireDate, RegType, pVersion) = True Then
            sLicense.RegisteredTo = RegisteredTo
            sLicense.RegisteredType = RegType
            sLicense.ExpireDate = ExpireDate
            Return True
        Else
            sLicense.ExpireDate = pGlobalExpireDate
            sLicense.RegisteredTo = ""
            sLicense.RegisteredType = ""
            Return False
        End If


    End Function


    ''' <summary>
    ''' Stores the key as base64 in the same registry value GetKey reads, without checking it first.
    ''' Opening the Settings subkey for writing needs write access to HKLM, and any failure
    ''' propagates to the caller.
    ''' </summary>
    Public Shared Function RegisterProduct(ByVal pKey As Byte()) As String
        Dim key As RegistryKey
        Dim RegisteredTo As String = Nothing
        Dim ExpireDate As Date = Nothing

        key = Registry.LocalMachine.OpenSubKey("Software", True)
        key = key.OpenSubKey("NORDERIO Group")
        key = key.OpenSubKey("Settings", True)
        key.SetValue("License", Convert.ToBase64String(pKey))
        Return "Thank you for registering your Cydetec Planner product!"

    End Function
    ''' <summary>
    ''' Joins the registered name, the expiry date's Ticks, the type and a fixed trailing field with
    ''' "^", then UTF-8 encodes and encrypts the result. A "^" inside pRegisteredTo or pRegType
    ''' would split into extra fields and shift the ones after it.
    ''' </summary>
    Public Shared Function EncryptKey(ByVal pRegisteredTo As String, ByVal pRegType As String, ByVal pExpireDate As Date) As Byte()
        Dim EncryptString As String
        Dim Encoder As System.Text.UTF8Encoding
        Dim sTestString As Byte()


        EncryptString = pRegisteredTo & _
                        "^" & _
                        pExpireDate.Ticks & _
                        "^" & _
                        pRegType & _
                        "^" & _
                        "zalmevel.com"
        Encoder = New System.Text.UTF8Encoding
        sTestString = Encoder.GetBytes(EncryptString)

        sTestString = MyEncrypt(sTestString)

        Return sTestString


    End Function

    ''' <summary>
    ''' Decrypts, decodes the bytes as UTF-8 and splits them on "^", treating field 0 as the name, 1
    ''' as epoch seconds, 2 as the type and 3 as the version. Fewer than four fields, or a
    ''' non-numeric field 1, throws, which the Catch reports and turns into False.
    ''' </summary>
    Public Shared Function DecryptKey(ByVal pKey() As Byte, ByRef pRegisteredTo As String, ByRef pExpireDate As Date, ByRef pRegType As String, ByRef pVersion As String) As Boolean
        Dim bReturn As Byte()
        Dim sReturn As String
        Dim sChecker As String
        Dim xUnDecrypted As Byte()
        Dim aWhatever() As String
        Try
            Dim Encoder As New System.Text.UTF8Encoding

            sReturn = Encoder.GetString(MyDecrypt(pKey))
            aWhatever = Split(sReturn, "^")
            pRegisteredTo = aWhatever(0)
            pExpireDate = GetDateFromEpoch(aWhatever(1))
            pRegType = aWhatever(2)

            pVersion = aWhatever(3)

            ' The last field must begin with "m", otherwise the key is refused even though the out
            ' parameters were already set.
            sChecker = aWhatever(aWhatever.Length - 1)

            If Left(sChecker, 1) <> "m" Then Return False
            Return True

        Catch ex As Exception
            MsgBox("The license key is invalid.  Please contact NORDERIO Group support for assistance.")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The executing assembly's file version as four dotted parts, for example 2.1.0.7.
    ''' </summary>
    Public Shared Function GetVersion() As String
        Dim k As System.Diagnostics.FileVersionInfo
        Dim aw As System.Reflection.Assembly
        aw = System.Reflection.Assembly.GetExecutingAssembly
        k = System.Diagnostics.FileVersionInfo.GetVersionInfo(aw.Location)

        GetVersion = k.FileMajorPart & "." & k.FileMinorPart & "." & k.FileBuildPart & "." & k.FilePrivatePart

    End Function

    ''' <summary>
    ''' Reloads the registry key and refreshes RegisteredTo, RegisteredType and ExpireDate without
    ''' touching EnableApplication or DaysLeft.
    ''' </summary>
    Public Shared Sub Update()
        Dim key() As Byte = GetKey()
        IsValid(key)

    End Sub

    ''' <summary>
    ''' Encrypts with the provider's default TripleDES mode and padding, so the output is a whole
    ''' number of 8-byte blocks; for example, 20 input bytes become 24, and 16 become 24.
    ''' </summary>
    Public Shared Function MyEncrypt(ByVal inputInBytes() As Byte) As Byte()
        Dim returnInBytes() As Byte
        Dim CryptoTransform As ICryptoTransform
        Dim cs As CryptoStream
        Dim ms As MemoryStream
        Dim Hasher As New System.Text.UTF8Encoding

        Dim tdes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        'CryptoTransform is an interface implemented (internally) by 
        'TripleDESCryptoServiceProvider.CreateEncryptor
        CryptoTransform = tdes.CreateEncryptor(key, iv)

        ms = New MemoryStream()
        cs = New CryptoStream(ms, CryptoTransform, CryptoStreamMode.Write)

        'Write our input data into the CryptoStream which will do 3DES 
        'encryption and write output data into MemoryStream.
        cs.Write(inputInBytes, 0, inputInBytes.Length)
        ' Writes the padded final block; without this call the last partial block would never
        ' reach the MemoryStream.
        cs.FlushFinalBlock()

        ' Rewinds so the whole ciphertext can be read back out.
        ms.Position = 0
        ReDim returnInBytes(0 To ms.Length - 1)
        ms.Read(returnInBytes, 0, ms.Length)

        'CleanUp
        cs.Close()

        'Return encrypted byte array 
        Return returnInBytes
    End Function

    ''' <summary>
    ''' The decryption mirror of MyEncrypt, using the same shared key and IV.
    ''' </summary>
    Public Shared Function MyDecrypt(ByVal inputInBytes() As Byte) As Byte()
        Dim returnInBytes() As Byte
        Dim CryptoTransform As ICryptoTransform
        Dim cs As CryptoStream
        Dim ms As MemoryStream
        Dim Encoder As New System.Text.UTF8Encoding
        Dim Hasher As New System.Text.UTF8Encoding

        Dim tdes As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        CryptoTransform = tdes.CreateDecryptor(key, iv)

        ms = New MemoryStream()
        cs = New CryptoStream(ms, CryptoTransform, CryptoStreamMode.Write)

        cs.Write(inputInBytes, 0, inputInBytes.Length)
        Try
            ' A padding or length error here is ignored, so the method returns whatever plaintext
            ' had already been written, possibly nothing; DecryptKey's own checks then refuse it.
            cs.FlushFinalBlock()
        Catch ex As Exception
        End Try


        ms.Position = 0

        ' An empty stream gives the range 0 To -1, which is an empty array.
        ReDim returnInBytes(0 To ms.Length - 1)
        ms.Read(returnInBytes, 0, ms.Length)

        'cleanup
        Try
            cs.Close()
        Catch ex As Exception
        End Try

        Return returnInBytes
    End Function


    ''' <summary>
    ''' Works with 1-based InStr positions over the input string.
    ''' </summary>
    Public Shared Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String

        ' ** This function returns a string stripped of null 
        ' ** characters ((vbNullChar or Chr$(0)). This is 
        ' ** necessary if you are passing strings between 
        ' ** 'C/C++ and Visual Basic.

        Dim intPosition As Integer
        Dim strStringWithoutNulls As String

        intPosition = 1
        strStringWithoutNulls = vstrStringWithNulls

        Do While intPosition > 0
            intPosition = InStr(intPosition, vstrStringWithNulls, vbNullChar)
            If intPosition > 0 Then
                ' Drops the single character at intPosition by joining the parts on either side;
                ' for example, "ab" & vbNullChar & "c" at position 3 becomes "ab" & "c".
                strStringWithoutNulls = Left$(strStringWithoutNulls, intPosition - 1) & Right$(strStringWithoutNulls, Len(strStringWithoutNulls) - intPosition)
            End If
            If intPosition > strStringWithoutNulls.Length Then Exit Do
        Loop

        StripNullCharacters = strStringWithoutNulls
    End Function

End Class
