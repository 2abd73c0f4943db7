Option Strict On
Option Explicit On

Imports Microsoft.Win32
Imports System
Imports System.IO.IsolatedStorage
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Text
Imports System.Management
Imports System.Guid

Public Class Authorization

    ' These constants define the location of the data in the registry.
    Private Const AppKeyLocation As String = "Software\\Lorrodor\\HostKeys"
    Private Const AppKeyValueName As String = "CurveDataOp"
    Private Const TrialStartDate As String = "CurveData1"
    Private Const TrialStopDate As String = "CurveData2"

    ' These constants define some parameters used to create the database
    ' key.
    Private Const NUM_CLEAR_BYTES As Integer = 2
    Private Const NUM_HASH_BYTES As Integer = 4
    Private Const TrialDays As Integer = 30

    ' Salt bytes appended to the clear bytes before hashing.
    Private m_Salt() As Byte = {&H0, &H0, &H0, &H0, &H0, &H0, _
       &H0, &H0}

    Public Sub Test()
    End Sub

    ' This function is called by the setup program to create the trial
    ' expiration date database argument.
    Public Sub InitializeTrial()
        Dim tStart As DateTime
        Dim tEnd As DateTime
        Dim myData As String = Nothing

        ' Retrieve Registered StartDate in case Reinstall
        Try
            myData = GetRegString(Registry.LocalMachine, TrialStartDate, AppKeyLocation)
        Catch ex As Exception
            ' Do nothing (because not there)
        End Try
        If Not myData Is Nothing Then
            Throw New ApplicationException("Trial Start Date Already Exists")
        End If

        ' Retrieve Registered StopDate in case Reinstall
        Try
            myData = GetRegString(Registry.LocalMachine, TrialStopDate, AppKeyLocation)
        Catch ex As Exception
            ' Do nothing (because not there)
        End Try
        If Not myData Is Nothing Then
            Throw New ApplicationException("Trial Stop Date Already Exists")
        End If

        tStart = Now
        Dim timespan As TimeSpan = New TimeSpan(TrialDays, 0, 0, 0)
        tEnd = tStart.Add(timespan)

        ' Put the dates in the database.
        SaveDate(Registry.LocalMachine, tStart, TrialStartDate, AppKeyLocation)
        SaveDate(Registry.LocalMachine, tEnd, TrialStopDate, AppKeyLocation)
    End Sub

    ' This function is called during shared client startup, just after the 
    ' Validate function.
    ' If Validate succeeded then call this function to see if the trial expired.
    Public Function ValidateTrial() As Boolean
        Try
            Dim tNow As DateTime = Now
            Dim tStart As DateTime = GetTrialStartDate()
            Dim tEnd As DateTime = GetDate(Registry.LocalMachine, TrialStopDate, AppKeyLocation)

            If (tNow > tEnd) Or (tNow < tStart) Then
                Return False
            End If
            ' else OK, still a valid trial (so update the date)
            SaveDate(Registry.CurrentUser, tNow, TrialStartDate, AppKeyLocation)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' Method for getting the current start date (prefer USER then MACHINE)
    Private Function GetTrialStartDate() As DateTime
        Try
            Return GetDate(Registry.CurrentUser, TrialStartDate, AppKeyLocation)
        Catch ex As Exception
            Return GetDate(Registry.LocalMachine, TrialStartDate, AppKeyLocation)
        End Try
    End Function

    ' Return number of trial days remaining
    Public Function GetTrialDaysRemaining() As Integer
        Try
            Dim valid As Boolean = ValidateTrial()
            Dim remain As Integer = CInt(GetDate(Registry.LocalMachine, TrialStopDate, AppKeyLocation).Subtract(Now).TotalDays + 1)
            Return Math.Max(0, remain)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' This function is called by the client application at startup to
    ' be sure that the correct values are in the database.
    Private Function ValidateKey(ByVal key() As Byte) As Boolean
        Dim nDx As Integer
        Dim clearBytes() As Byte
        Dim hashBytes() As Byte
        Dim saltedClearBytes() As Byte
        Dim rightHash() As Byte
        Dim hasher As SHA1

        Try
            ' Extract the hash from the key.
            ReDim clearBytes(NUM_CLEAR_BYTES - 1)
            ReDim hashBytes(NUM_HASH_BYTES - 1)
            Array.Copy(key, clearBytes, NUM_CLEAR_BYTES)
            Array.Copy(key, NUM_CLEAR_BYTES, hashBytes, 0, key.Length - NUM_CLEAR_BYTES)

            ' Calculate the hash from the salt and clear bytes.
            ReDim saltedClearBytes(clearBytes.Length + m_Salt.Length - 1)
            Array.Copy(clearBytes, 0, saltedClearBytes, 0, clearBytes.Length)
            Array.Copy(m_Salt, 0, saltedClearBytes, clearBytes.Length, m_Salt.Length)
            hasher = SHA1.Create()
            rightHash = hasher.ComputeHash(saltedClearBytes)

            ' Compare the hash value to the one in the registry.
            For nDx = 0 To hashBytes.Length - 1
                If Not (hashBytes(nDx) = rightHash(nDx)) Then Return False
            Next nDx

            ' It's valid.
            Return True
        Catch ex As Exception
            Throw New ApplicationException("Key Error")
        End Try

    End Function

    Public Function ValidateAuthorizationKey() As Boolean
        Dim appKey() As Byte
        Try
            appKey = GetApplicationKey()
        Catch ex As Exception
            Return False
        End Try
        Return ValidateKey(appKey)
    End Function

#Region "Key Creation Methods"
    ' This method should be called from a setup program to create the
    ' key for this computer.
    Public Function MakeAppKey() As Byte()
        Dim ccsp As RNGCryptoServiceProvider = New RNGCryptoServiceProvider()
        Dim clearBytes() As Byte
        Dim saltedClearBytes() As Byte
        Dim hasher As SHA1
        Dim hashBytes() As Byte
        Dim appKey() As Byte


        ' Create some random bytes.
        ReDim clearBytes(NUM_CLEAR_BYTES - 1)
        ccsp.GetBytes(clearBytes)

        ' Prepend the random bytes to the salt.
        ReDim saltedClearBytes(clearBytes.Length + m_Salt.Length - 1)
        Array.Copy(clearBytes, 0, saltedClearBytes, 0, clearBytes.Length)
        Array.Copy(m_Salt, 0, saltedClearBytes, clearBytes.Length, m_Salt.Length)

        ' Calculate the hash from the random bytes and salt.  This throws
        ' away the original random bytes and replaces them with their
        ' hash value.
        hasher = SHA1.Create()
        hashBytes = hasher.ComputeHash(saltedClearBytes)

        ' Extract the first NUM_BYTES bytes from the hash value and
        ' prepend the clear bytes.
        ReDim appKey(NUM_CLEAR_BYTES + NUM_HASH_BYTES - 1)
        Array.Copy(clearBytes, 0, appKey, 0, clearBytes.Length)
        Array.Copy(hashBytes, 0, appKey, clearBytes.Length, NUM_HASH_BYTES)

        ' Return the new database key value.
        Return appKey

    End Function

    ' Create a unique key from the current machine characteristics
    Private Function GetMachineHashCode() As Byte()

        Dim proc As New ProcessorInfo()

        Dim myID As String = proc.DeviceID
        Dim myDesc As String = proc.Description
        Dim myMfr As String = proc.Manufacturer
        Dim myClk As String = proc.MaxClockSpeed
        Dim myName As String = proc.Name
        Dim myProcID As String = proc.ProcessorID
        Dim id As String = myID & myDesc & myMfr & myClk & myName & myProcID

        Return ComputeStringHash(id)

    End Function

#End Region


#Region "Key Save/Retrieve Methods"

    Public Sub SaveApplicationKey(ByVal appKeyStr As String)
        Dim key() As Byte

        ReDim key(5)

        key(0) = CByte(Val("&H" + appKeyStr.Substring(0, 2)))
        key(1) = CByte(Val("&H" + appKeyStr.Substring(2, 2)))
        key(2) = CByte(Val("&H" + appKeyStr.Substring(5, 2)))
        key(3) = CByte(Val("&H" + appKeyStr.Substring(7, 2)))
        key(4) = CByte(Val("&H" + appKeyStr.Substring(10, 2)))
        key(5) = CByte(Val("&H" + appKeyStr.Substring(12, 2)))

        If Not ValidateKey(key) Then
            Throw New ApplicationException("Invalid Key")
        End If

        SaveApplicationKey(key)

    End Sub

    ' This method is called to save the application key.
    Private Sub SaveApplicationKey(ByVal key() As Byte)

        ' Encrypt the application key and store it in the database.
        Dim dsCryptoProv As DESCryptoServiceProvider = GetCryptoProvider()
        Dim encKey() As Byte = dsCryptoProv.CreateEncryptor().TransformFinalBlock(key, 0, key.Length)

        SaveRegBytes(Registry.CurrentUser, encKey, AppKeyValueName, AppKeyLocation)

    End Sub

    ' Method for getting the current application key
    Private Function GetApplicationKey() As Byte()

        ' Read the application key from the database and decrypt it.
        Dim encKey() As Byte
        Dim dsCryptoProv As DESCryptoServiceProvider
        Dim key() As Byte

        encKey = GetRegBytes(Registry.CurrentUser, AppKeyValueName, AppKeyLocation)

        dsCryptoProv = GetCryptoProvider()
        key = dsCryptoProv.CreateDecryptor().TransformFinalBlock(encKey, 0, encKey.Length)

        Return key

    End Function

    ' Method used by both Trial Install and Trial Stop Saves...
    Private Sub SaveDate(ByVal key As RegistryKey, ByVal myDate As DateTime, ByVal regKeyValue As String, ByVal regKey As String)
        SaveRegString(key, GetDateKey(myDate), regKeyValue, regKey)
    End Sub

    Public Function GetDateKey(ByVal myDate As DateTime) As String

        Dim lngDate As Int64 = myDate.Ticks
        Dim myShort(7) As Byte

        myShort(3) = CByte((lngDate And &HFF00000000000000) >> 56)
        myShort(6) = CByte((lngDate And &HFF000000000000) >> 48)
        myShort(5) = CByte((lngDate And &HFF0000000000) >> 40)
        myShort(1) = CByte((lngDate And &HFF00000000) >> 32)
        myShort(0) = CByte((lngDate And &HFF000000L) >> 24)
        myShort(2) = CByte((lngDate And &HFF0000) >> 16)
        myShort(7) = CByte((lngDate And &HFF00) >> 8)
        myShort(4) = CByte(lngDate And &HFF)

        Dim myKey As String = Format(myShort(0), "X2") & Format(myShort(1), "X2") & "-"
        myKey = myKey & Format(myShort(2), "X2") & Format(myShort(3), "X2") & "-"
        myKey = myKey & Format(myShort(4), "X2") & Format(myShort(5), "X2") & "-"
        myKey = myKey & Format(myShort(6), "X2") & Format(myShort(7), "X2")

        Return myKey
    End Function

    Private Function GetDate(ByVal key As RegistryKey, ByVal regKeyValue As String, ByVal regKey As String) As DateTime
        Dim myDate As String = GetRegString(key, regKeyValue, regKey)
        Dim myShort(7) As Byte

        myShort(0) = CByte(Val("&H" + myDate.Substring(0, 2)))
        myShort(1) = CByte(Val("&H" + myDate.Substring(2, 2)))
        myShort(2) = CByte(Val("&H" + myDate.Substring(5, 2)))
        myShort(3) = CByte(Val("&H" + myDate.Substring(7, 2)))
        myShort(4) = CByte(Val("&H" + myDate.Substring(10, 2)))
        myShort(5) = CByte(Val("&H" + myDate.Substring(12, 2)))
        myShort(6) = CByte(Val("&H" + myDate.Substring(15, 2)))
        myShort(7) = CByte(Val("&H" + myDate.Substring(17, 2)))

        Dim lngDate As Int64
        lngDate = CLng(CInt(myShort(3)) << 8) + CLng(myShort(6))
        lngDate = CLng(lngDate << 16) + CLng(CInt(myShort(5)) << 8) + CLng(myShort(1))
        lngDate = CLng(lngDate << 16) + CLng(CInt(myShort(0)) << 8) + CLng(myShort(2))
        lngDate = CLng(lngDate << 16) + CLng(CInt(myShort(7)) << 8) + CLng(myShort(4))

        Dim newDate As New DateTime(lngDate)

        Return newDate
    End Function

#End Region

#Region "Crypto Helper Methods"
    ' Create a service provider to use for encryption.
    Private Function GetCryptoProvider() As DESCryptoServiceProvider

        ' Create the encryption provider.
        Dim dcsp As DESCryptoServiceProvider = New DESCryptoServiceProvider()

        ' Get the IV and key from the hash code.
        Dim hashBytes() As Byte = GetMachineHashCode()

        Dim numBytes As Integer = CInt(dcsp.KeySize / 8)
        Dim bytes(numBytes - 1) As Byte

        Array.Copy(hashBytes, 0, bytes, 0, numBytes)
        dcsp.Key = bytes

        Array.Copy(hashBytes, hashBytes.Length - numBytes, _
            bytes, 0, numBytes)
        dcsp.IV = bytes

        ' Return the encryption provider.
        Return dcsp
    End Function

    ' Return a nice array of hash code bytes for this string.
    Private Function ComputeStringHash(ByVal str As String) As Byte()
        ' Hash the bytes of the string.
        Dim hasher As SHA1 = SHA1.Create()
        Return hasher.ComputeHash(StringToBytes(str))
    End Function

    ' Convert a string into an array of bytes.
    Private Function StringToBytes(ByVal str As String) As Byte()
        Dim caEncoder As ASCIIEncoding = New ASCIIEncoding()

        ' Get the characters.
        Dim chars() As Char = str.ToCharArray()

        ' Allocate space for the bytes.
        Dim bytes(caEncoder.GetByteCount(chars) - 1) As Byte

        ' Encode the bytes.
        caEncoder.GetBytes(chars, 0, chars.Length, bytes, 0)

        ' Return the result.
        Return bytes
    End Function
#End Region

#Region "Registry Save/Retrieval Methods"
    ' Get a byte array value from the registry.
    Private Function GetRegBytes( _
        ByVal key As RegistryKey, _
        ByVal keyValue As String, _
        ByVal keyName As String) As Byte()

        ' Open the key.
        Dim subKey As RegistryKey = key.OpenSubKey(keyName, False)
        Dim str As String
        Dim names() As String

        str = Now.ToLongDateString
        If (subKey Is Nothing) Then
            Throw New ApplicationException("Registry Key Not Found")
        End If

        ' Get the value if it exists.
        names = subKey.GetValueNames
        For Each name As String In names
            If (name = keyValue) Then
                Return CType(subKey.GetValue(name), Byte())
            End If
        Next

        ' If we did not find the value, return Nothing.
        Return Nothing
    End Function

    ' Get a string value from the registry.
    Private Function GetRegString( _
        ByVal key As RegistryKey, _
        ByVal keyValue As String, _
        ByVal keyName As String) As String

        ' Open the key.
        Dim subKey As RegistryKey = key.OpenSubKey(keyName, False)
        Dim str As String
        Dim names() As String

        str = Now.ToLongDateString
        If (subKey Is Nothing) Then
            Throw New ApplicationException("Registry Key Not Found")
        End If

        ' Get the value if it exists.
        names = subKey.GetValueNames
        For Each name As String In names
            If (name = keyValue) Then
                Return CStr(subKey.GetValue(name))
            End If
        Next

        ' If we did not find the value, return Nothing.
        Return Nothing
    End Function

    ' Save a byte array value into the registry.
    Private Sub SaveRegBytes( _
        ByVal key As RegistryKey, _
        ByVal bytes() As Byte, _
        ByVal keyValue As String, _
        ByVal keyName As String)


        ' Open the key.
        Dim subKey As RegistryKey = key.OpenSubKey(keyName, True)

        ' See if it exists.
        If (subKey Is Nothing) Then
            ' It doesn't. Create it.
            subKey = key.CreateSubKey(keyName)
        End If

        ' Save the bytes.
        subKey.SetValue(keyValue, bytes)
    End Sub

    ' Save a string value into the registry.
    Private Sub SaveRegString( _
        ByVal key As RegistryKey, _
        ByVal str As String, _
        ByVal keyValue As String, _
        ByVal keyName As String)


        ' Open the key.
        Dim subKey As RegistryKey = key.OpenSubKey(keyName, True)

        ' See if it exists.
        If (subKey Is Nothing) Then
            ' It doesn't. Create it.
            subKey = key.CreateSubKey(keyName)
        End If

        ' Save the string.
        subKey.SetValue(keyValue, str)
    End Sub

    Public Class ProcessorInfo
        Dim moReturn As ManagementObjectCollection
        Dim moSearch As ManagementObjectSearcher
        Dim mo As ManagementObject

        Public Manufacturer As String
        Public Name As String
        Public ProcessorID As String
        Public CurrentClockSpeed As String
        Public Description As String
        Public DeviceID As String
        Public MaxClockSpeed As String
        Public L2CacheSize As String
        Public L2CacheSpeed As String
        Public Level As String
        Public Stepping As String

        Sub New()

            moSearch = New ManagementObjectSearcher("Select * from  Win32_Processor")
            moReturn = moSearch.Get()

            For Each mo In moReturn
                Manufacturer = GetValueByName(mo, "Manufacturer")
                Name = GetValueByName(mo, "Name")
                ProcessorID = GetValueByName(mo, "ProcessorID")
                CurrentClockSpeed = GetValueByName(mo, "CurrentClockSpeed")
                Description = GetValueByName(mo, "Description")
                DeviceID = GetValueByName(mo, "DeviceID")
                MaxClockSpeed = GetValueByName(mo, "MaxClockSpeed")
                L2CacheSize = GetValueByName(mo, "L2CacheSize")
                L2CacheSpeed = GetValueByName(mo, "L2CacheSpeed")
                Level = GetValueByName(mo, "Level")
                Stepping = GetValueByName(mo, "Stepping")
            Next
        End Sub

        Private Function GetValueByName(ByVal myMo As ManagementObject, ByVal name As String) As String
            Dim myValue As String = ""
            Try
                myValue = myMo.Item(name).ToString.Trim()
            Catch ex As Exception
                myValue = name
            End Try
            Return myValue
        End Function

    End Class
#End Region

End Class
