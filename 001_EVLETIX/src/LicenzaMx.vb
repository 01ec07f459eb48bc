' Reads licence data from a hardware dongle and exposes it as properties. The constructor calls
' FindLicence, which finds the dongle for the application id and reads a 16-word block from it.
' That block is decoded into a user string, a maximum version, a points limit and eight option
' flags. Each native call goes through a wrapper that picks the 32-bit or 64-bit library to match
' the running process. CheckLicense then tests a requested point count and the application's
' version against the decoded values.
Option Explicit On 
Option Strict On

Imports System.Security.Cryptography
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.Text
Imports Landador.Utils

Class LicenzaMx

    ''' <summary>
    ''' The block holds up to three licence slots of two words each, at words 0, 2 and 4. Each slot
    ''' carries up to eight option bits.
    ''' </summary>
    Private Const NUM_LIC_MAX As Integer = 3
    Private Const NUM_OPT_MAX As Integer = 4
    Private Const NUM_OPTIONS As Integer = 8

    ''' <summary>
    ''' Native entry points of the dongle library, loaded from the given path when first called.
    ''' </summary>
    Private Class McMxLib32
        Private Const MCMXLIB_DLL As String = ".\McMxLib32.dll"

        <DllImport(MCMXLIB_DLL)> _
        Public Shared Function NumberOfDongles() As Short
        End Function

        <DllImport(MCMXLIB_DLL)> _
        Public Shared Function FindDongle(ByVal AppID As Short, ByRef Number As Short, ByRef Port As Short) As Short
        End Function

        <DllImport(MCMXLIB_DLL)> _
        Public Shared Function ReadData(ByVal DataIn() As Integer, ByVal DNG_Number As Short, ByVal DNG_Port As Short) As Short
        End Function


    End Class
    Private Class McMxLib64
        Private Const MCMXLIB_DLL As String = ".\McMxLib64.dll"

        <DllImport(MCMXLIB_DLL)> _
        Public Shared Function NumberOfDongles() As Short
        End Function

        <DllImport(MCMXLIB_DLL)> _
        Public Shared Function FindDongle(ByVal AppID As Short, ByRef Number As Short, ByRef Port As Short) As Short
        End Function

        <DllImport(MCMXLIB_DLL)> _
        Public Shared Function ReadData(ByVal DataIn() As Integer, ByVal DNG_Number As Short, ByVal DNG_Port As Short) As Short
        End Function
    End Class

    ''' <summary>
    ''' An 8-byte pointer means a 64-bit process, which can only load the 64-bit library; the three
    ''' wrappers below branch on this on every call.
    ''' </summary>
    Private Shared Function is64Bit() As Boolean
        Return IntPtr.Size = 8
    End Function
    Private Shared Function NumberOfDongles() As Short
        If is64Bit() Then
            Return LicenzaMx.McMxLib64.NumberOfDongles()
        Else
            Return LicenzaMx.McMxLib32.NumberOfDongles()
        End If
    End Function
    Private Shared Function FindDongle(ByVal AppID As Short, ByRef Number As Short, ByRef Port As Short) As Short
        If is64Bit() Then
            Return LicenzaMx.McMxLib64.FindDongle(AppID, Number, Port)
        Else
            Return LicenzaMx.McMxLib32.FindDongle(AppID, Number, Port)
        End If
    End Function
    Private Shared Function ReadData(ByVal DataIn() As Integer, ByVal DNG_Number As Short, ByVal DNG_Port As Short) As Short
        If is64Bit() Then
            Return LicenzaMx.McMxLib64.ReadData(DataIn, DNG_Number, DNG_Port)
        Else
            Return LicenzaMx.McMxLib32.ReadData(DataIn, DNG_Number, DNG_Port)
        End If
    End Function


    ''' <summary>
    ''' Word indices into the block read from the dongle. Names sharing an index split one word: the
    ''' low 16 bits hold AppID or Punti, and the high 16 bits hold Version or the option bits.
    ''' </summary>
    Private Enum offsetWord
        AppID = 0 '; //16 bit
        Version = 0 ' //16 bit
        Punti = 1 '; //16 bit
        Modem = 1 ' //16 bit
        DataMax = 2 '; //8 bit
        SlotMxNET = 3 '; //8 bit
        Libero1_1 = 4 '; //32 bit
        Libero1_2 = 5 '; 
        Utente = 12 '; //OFFSET_CTR_USER//ultime 3 (12 13 14)  locazioni 32 bit per indicare l'utente SPECIAL_ADD
    End Enum
    Dim mAppID As Short
    Dim mMajorVersionMax As Integer
    Dim mMinorVersionMax As Integer
    Dim mPunti As Integer
    Dim mUser As String
    Dim mIsLicenced As Boolean
    Dim mOptions(NUM_OPTIONS - 1) As Boolean

    Public Sub New(ByVal appId As Short)
        mAppID = appId
        'Estraggo i dati e li memorizzo nelle mie variabili
        FindLicence()
    End Sub
    ''' <summary>
    ''' Public, so it can be called again to refresh the cached values from the dongle.
    ''' </summary>
    Public Sub FindLicence()
        Dim DngNumber, DngPort As Short
        Dim oWo(15) As Integer
        Dim ris As Short
        Dim myStr As String
        Dim x As Integer

        Try
            ris = FindDongle(mAppID, DngNumber, DngPort)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ris = 0
        End Try

        If ris > 0 Then
            ReadData(oWo, DngNumber, DngPort)

            ' Words 12 to 14 each give four characters, low byte of the low half first, so 12
            ' characters in all. For example, &H44434241 yields "ABCD".
            x = oWo(LicenzaMx.offsetWord.Utente)
            myStr = Chr(Converter.LoByte(Converter.LoShort(x))) & Chr(Converter.HiByte(Converter.LoShort(x))) & Chr(Converter.LoByte(Converter.HiShort(x))) & Chr(Converter.HiByte(Converter.HiShort(x)))
            x = oWo(LicenzaMx.offsetWord.Utente + 1)
            myStr = myStr & Chr(Converter.LoByte(Converter.LoShort(x))) & Chr(Converter.HiByte(Converter.LoShort(x))) & Chr(Converter.LoByte(Converter.HiShort(x))) & Chr(Converter.HiByte(Converter.HiShort(x)))
            x = oWo(LicenzaMx.offsetWord.Utente + 2)
            myStr = myStr & Chr(Converter.LoByte(Converter.LoShort(x))) & Chr(Converter.HiByte(Converter.LoShort(x))) & Chr(Converter.LoByte(Converter.HiShort(x))) & Chr(Converter.HiByte(Converter.HiShort(x)))

            mUser = myStr

            ' Finds the slot whose low 16 bits equal the application id. If no slot matches,
            ' offset stays 0 and slot 0 is used; if several match, the last one wins.
            Dim offset As Integer
            For x = 0 To NUM_LIC_MAX - 1
                Dim sh As Short
                sh = Converter.LoShort(oWo(x * 2))
                If (sh = mAppID) Then
                    offset = x * 2
                End If
            Next
            ' The high half of the slot's first word holds the version: a high half of &H0302
            ' gives major 2 and minor 3.
            mMajorVersionMax = Converter.LoByte(Converter.HiShort(oWo(offset)))
            mMinorVersionMax = Converter.HiByte(Converter.HiShort(oWo(offset)))
            mPunti = Converter.LoShort(oWo(1 + offset))

            ' Bits 16 to 23 of the slot's second word become options 0 to 7.
            For x = 0 To NUM_OPTIONS - 1
                mOptions(x) = Converter.GetBit(oWo(1 + offset), 16 + x)
            Next
            mIsLicenced = True
        Else 'non c'è chiave dongle
            mIsLicenced = False
            mMajorVersionMax = 0
            mMinorVersionMax = 0
            mPunti = 0
            mUser = String.Empty
            For x = 0 To NUM_OPTIONS - 1
                mOptions(x) = True
            Next
        End If

    End Sub

    ''' <summary>
    ''' A licence limit of 0 points means unlimited. Versions are compared as major*1000+minor: a
    ''' limit of 2.3 gives 2003, an application at 2.4 gives 2004, and the check fails because 2003
    ''' &lt; 2004.
    ''' </summary>
    Function CheckLicense(ByVal punti As Integer) As Boolean
        If Not mIsLicenced Then Return False
        Dim res As Boolean

        If Me.Punti = 0 Then
            res = True
        Else
            res = punti <= Me.Punti
        End If

        Return res AndAlso Not (Me.MajorVersionMax * 1000 + Me.MinorVersionMax < (Landador.Configurazione.App.VersioneMaggiore * 1000 + Landador.Configurazione.App.VersioneMinore))

    End Function

    ''' <summary>
    ''' Reports failure as False instead of throwing, whatever the cause.
    ''' </summary>
    Private Function UdpSend(ByVal hostname As String, ByVal remotePort As Integer, ByVal bytes() As Byte) As Boolean
        Dim uc As New UdpClient
        Try
            uc.Send(bytes, bytes.Length, hostname, remotePort)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function UdpSend(ByVal hostname As String, ByVal remotePort As Integer, ByVal msg As String) As Boolean
        ' The text is sent as UTF-16 bytes, two per character for most text.
        Return UdpSend(hostname, remotePort, Encoding.Unicode.GetBytes(msg))
    End Function

    ''' <summary>
    ''' Encrypts with RijndaelManaged using its defaults of a 128-bit block, CBC mode and PKCS7
    ''' padding, with a 32-byte key and 16-byte IV. Null or empty input returns an empty array
    ''' without encrypting.
    ''' </summary>
    Private Function encryptStringToBytes(ByVal s As String) As Byte()
        'CARICO LA MIA CHIAVE (segnaposto)
        Dim Key() As Byte = New Byte(31) {}
        Dim iV() As Byte = New Byte(15) {}

        ' Check arguments.
        If s Is Nothing OrElse s.Length <= 0 Then Return New Byte() {}

        Dim encrypted As Byte()
        ' Create an RijndaelManaged object
        ' with the specified key and IV.
        Dim memoryStream As MemoryStream = Nothing
        Dim cryptoStream As CryptoStream = Nothing
        Dim streamWriter As StreamWriter = Nothing
        Dim rijAlg As RijndaelManaged = Nothing
        Dim encryptor As ICryptoTransform
        encrypted = Nothing
        Try
            rijAlg = New RijndaelManaged()
            rijAlg.Key = Key
            rijAlg.IV = iV
            ' Create an encryptor to perform the stream transform.
            encryptor = rijAlg.CreateEncryptor(rijAlg.Key, rijAlg.IV)
            ' Create the streams used for encryption.
            memoryStream = New MemoryStream()
            cryptoStream = New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
            streamWriter = New StreamWriter(cryptoStream)
            'Write all data to the stream.
            streamWriter.Write(s)
        Finally
            ' Clean things up.
            ' Close the streams.
            If streamWriter IsNot Nothing Then
                streamWriter.Close()
            End If
            If cryptoStream IsNot Nothing Then
                cryptoStream.Close()
            End If
            ' MemoryStream.ToArray still works after Close, so returning after the Finally is
            ' valid.
            If memoryStream IsNot Nothing Then
                memoryStream.Close()
            End If
            ' Clear the RijndaelManaged object.
            If rijAlg IsNot Nothing Then
                rijAlg.Clear()
            End If
        End Try

        ' Return the encrypted bytes from the memory stream.
        Return memoryStream.ToArray()
    End Function          'EncryptStringToBytes

    Public ReadOnly Property IsLicenced() As Boolean
        Get
            Return mIsLicenced
        End Get
    End Property


    Public ReadOnly Property AppID() As Short
        Get
            Return mAppID
        End Get
    End Property
    Public ReadOnly Property MajorVersionMax() As Integer
        Get
            Return mMajorVersionMax
        End Get
    End Property
    Public ReadOnly Property MinorVersionMax() As Integer
        Get
            Return mMinorVersionMax
        End Get
    End Property

    Public ReadOnly Property Punti() As Integer
        Get
            Return mPunti
        End Get
    End Property
    ''' <summary>
    ''' Out-of-range indexes are clamped instead of throwing: -3 reads option 0 and 10 reads option
    ''' 7.
    ''' </summary>
    Default Public ReadOnly Property Options(ByVal i As Integer) As Boolean
        Get
            If i < 0 Then
                i = 0
            End If
            If i > NUM_OPTIONS - 1 Then
                i = NUM_OPTIONS - 1
            End If
            Return mOptions(i)
        End Get
    End Property
    Public ReadOnly Property User() As String
        Get
            Return mUser
        End Get
    End Property

End Class
