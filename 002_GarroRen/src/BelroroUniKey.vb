' Checks for an attached UniKey hardware key through the native UniKey library and uses it to
' confirm that the expected key is present and programmed. LogIn and AdminLogIn clear the shared
' Handle and HID fields and then run FLH1, which finds the attached keys, logs on to them and
' stores the last successful key's handle and id. Every later check (type, clock, stored id and
' the three calculation tests) uses that shared Handle, so a login method must run first. LogOut
' clears both fields. Whenever a native call returns a nonzero status, the public methods throw an
' Exception that carries that number.
Option Compare Text
Imports System.Globalization
Imports System.Runtime.InteropServices

''' <summary>
''' Every member is Shared, so the chosen key and its id belong to the whole process rather than to
''' an instance.
''' </summary>
Public Class BelroroUniKey
    ''' <summary>
    ''' Status codes returned by the native functions: 0 is success, 100 to 118 form the NET_ group
    ''' and 200 to 236 the key errors. The exceptions below report only the raw number, so this enum
    ''' is the way to read it.
    ''' </summary>
    Public Enum UK_Msg As Integer
        SUCCESS = 0
        ERROR_UNIKEY_NOT_FOUND = 200
        ERROR_UNIKEY_INVALID_PASSWORD = 201
        ERROR_UNIKEY_INVALID_PASSWORD_OR_ID = 202
        ERROR_UNIKEY_SET_SOFTID_FAILED = 203
        ERROR_INVALID_ADDR_OR_SIZE = 204
        ERROR_UNIKEY_UNKNOWN_COMMAND = 205
        ERROR_UNIKEY_READ_MEMORY = 207
        ERROR_UNIKEY_WRITE_MEMORY = 208
        ERROR_UNIKEY_RANDOM = 209
        ERROR_UNIKEY_SEED = 210
        ERROR_UNIKEY_CALCULATE = 211
        ERROR_UNIKEY_NEED_OPEN = 212
        ERROR_UNIKEY_OPEN_OVERFLOW = 213
        ERROR_UNIKEY_NOMORE = 214
        ERROR_UNIKEY_UNIKEYNEED_FIND = 215
        ERROR_UNIKEY_MODULE = 216
        ERROR_UNIKEY_AR_BAD_COMMAND = 217
        ERROR_UNIKEY_AR_UNKNOWN_OPCODE = 218
        ERROR_UNIKEY_AR_WRON_GBEGIN = 219
        ERROR_UNIKEY_AR_WRONG_END = 220
        ERROR_UNIKEY_AR_VALUE_OVERFLOW = 221
        ERROR_UNIKEY_INVALID_KEY = 222
        ERROR_UNIKEY_VERIFY_ADV_PASSWORD = 223
        ERROR_UNIKEY_INVALID_KEY_STORE = 224
        ERROR_UNIKEY_GENERATE_NEW_PASSWORD = 225
        ERROR_UNIKEY_READ_UPDATETAG = 226
        ERROR_UNIKEY_WRITE_UPDATETAG = 227
        ERROR_UNIKEY_ENCRYPT_FAILED = 228
        ERROR_UNIKEY_DECRYPT_FAILED = 229
        ERROR_UNIKEY_READ_TIME = 230
        ERROR_UNIKEY_WRITE_TIME = 231
        ERROR_UNIKEY_WRITE_TIME_MODULE = 232
        ERROR_UNIKEY_COMPARE_TIME_MODULE = 233
        ERROR_UNIKEY_TIME_MODULE_NOT_NULL = 234
        ERROR_UNIKEY_TIME_MODULE_OVERDUR = 235
        ERROR_UNIKEY_ALREADY_LOCKED = 236

        NET_UNIEKY_ERROR_BASE = 100
        NET_UNIKEY_MEMORY_ERROR = 101
        NET_UNIKEY_SEND_ERROR = 102
        NET_UNIKEY_RECEIVE_ERROR = 103
        NET_UNIKEY_MESSAGE_WRONG = 104
        NET_UNIKEY_SETUP_SOCKET_ERROR = 105
        NET_UNIKEY_CLIENT_EXSIT = 106
        NET_UNIKEY_TOO_MANY_CLIENT = 107
        NET_UNIKEY_IN_BLACKLIST = 108
        NET_UNIKEY_OUT_WHITELIST = 109
        NET_UNIKEY_MESSAGE_CHANGE = 110
        NET_UNIKEY_AREADY_START = 111
        NET_UNIKEY_SOCKET_INIT_FAILED = 112
        NET_UNIKEY_SOCKET_BIND_FAILED = 113
        NET_UNIKEY_SOCKET_LISTEN_FAILED = 114
        NET_UNIKEY_START_UDP_SERVER_FAILED = 115
        NET_UNIKEY_TOO_LONG_MESSAGE = 116
        NET_UNIKEY_NOT_WORKING = 117
        NET_UNIKEY_DISCARD_BY_SERVER = 118
    End Enum

    ''' <summary>
    ''' Id of the key whose logon succeeded last, taken from the first password slot that Find or
    ''' Find_Next filled for it. It is 0 before login, after LogOut and when no key is found, and
    ''' CheckAppID builds its expected text from it.
    ''' </summary>
    Public Shared HID As Long

    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Find", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Find(ByRef pHandle As UShort, ByRef pPassword1 As UInteger, ByRef pPassword2 As UInteger) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Find_Next", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Find_Next(ByRef pHandle As UShort, ByRef pPassword1 As UInteger, ByRef pPassword2 As UInteger) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Lock", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Lock(ByRef pHandle As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_UnLock", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_UnLock(ByRef pHandle As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_User_Logon", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_User_Logon(ByRef pHandle As UShort, ByRef pPassword1 As UShort, ByRef pPassword2 As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Vender_Logon", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Vender_Logon(ByRef pHandle As UShort, ByRef pPassword1 As UShort, ByRef pPassword2 As UShort, ByRef pPassword3 As UShort, ByRef pPassword4 As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Logoff", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Logoff(ByRef pHandle As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Get_Type", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Get_Type(ByRef pHandle As UShort, ByRef pType As UInteger) As Integer
    End Function
    ''' <summary>
    ''' Buffer arguments pass the first array element ByRef, so the native code receives the address
    ''' of the array's first byte and reads or writes the following bytes in place.
    ''' </summary>
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Read_Memory", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Read_Memory(ByRef pHandle As UShort, ByRef pStartAddress As UShort, ByRef pBufferLength As UShort, ByRef buffer As Byte) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Write_Memory", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Write_Memory(ByRef pHandle As UShort, ByRef pStartAddress As UShort, ByRef pBufferLength As UShort, ByRef buffer As Byte) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Random", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Random(ByRef pHandle As UShort, ByRef pReturn1 As UShort, ByRef pReturn2 As UShort, ByRef pReturn3 As UShort, ByRef pReturn4 As Long) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Seed", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Seed(ByRef pHandle As UShort, ByRef pSeed As UInteger, ByRef pReturn1 As UShort, ByRef pReturn2 As UShort, ByRef pReturn3 As UShort, ByRef pReturn4 As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Write_SoftID", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Write_SoftID(ByRef pHandle As UShort, ByRef pSoftID As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Read_SoftID", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Read_SoftID(ByRef pHandle As UShort, ByRef pSoftID As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Module", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Module(ByRef pHandle As UShort, ByRef pModule As UShort, ByRef pValue As UShort, ByRef pDecrease As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Get_Module", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Get_Module(ByRef pHandle As UShort, ByRef pModule As UShort, ByRef pValue As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Check_Module", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Check_Module(ByRef pHandle As UShort, ByRef pModule As UShort, ByRef pValue As UShort, ByRef pDecrease As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Write_Arithmetic", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Write_Arithmetic(ByRef pHandle As UShort, ByRef pStartAddress As UShort, ByRef pBuffer As Byte) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Calculate1", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Calculate1(ByRef pHandle As UShort, ByRef pStartAddress As UInteger, ByRef pModule As UInteger, ByRef pRegisterA As UShort, ByRef pRegisterB As UShort, ByRef pRegisterC As UShort, ByRef pRegisterD As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Calculate2", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Calculate2(ByRef pHandle As UShort, ByRef pStartAddress As UInteger, ByRef pModule As UInteger, ByRef pRegisterA As UShort, ByRef pRegisterB As UShort, ByRef pRegisterC As UShort, ByRef pRegisterD As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Calculate3", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Calculate3(ByRef pHandle As UShort, ByRef pStartAddress As UInteger, ByRef pModule As UInteger, ByRef pRegisterA As UShort, ByRef pRegisterB As UShort, ByRef pRegisterC As UShort, ByRef pRegisterD As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Module_Decrase", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Module_Decrase(ByRef pHandle As UShort, ByRef pModule As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Generate_New_Password", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Generate_New_Password(ByRef pHandle As UShort, ByRef pSeed As UInteger, ByRef pPassword1 As UShort, ByRef pPassword2 As UShort, ByRef pPassword3 As UShort, ByRef pPassword4 As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Generate_Key", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Generate_Key(ByRef pHandle As UShort, ByRef pKeyNumber As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Encrypt", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Encrypt(ByRef pHandle As UShort, ByRef pKeyNumber As UInteger, ByRef pBufferLength As UInteger, ByRef pBuffer As Byte) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Decrypt", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Decrypt(ByRef pHandle As UShort, ByRef pKeyNumber As UInteger, ByRef pBufferLength As UInteger, ByRef pBuffer As Byte) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_MD5", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_MD5(ByRef pHandle As UShort, ByRef pBufferLength As UInteger, ByRef pBuffer As Byte) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Write_UpdateTag", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Write_UpdateTag(ByRef pHandle As UShort, ByRef pUpdateTag As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Read_UpdateTag", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Read_UpdateTag(ByRef pHandle As UShort, ByRef pUpdateTag As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time(ByRef pHandle As UShort, ByRef pYear As UInteger, ByRef pMonth As UInteger, ByRef pDay As UShort, ByRef pHour As UShort, ByRef pMinute As UShort, ByRef pSecond As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time_Now", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time_Now(ByRef pHandle As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Get_Time", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Get_Time(ByRef pHandle As UShort, ByRef pYear As UInteger, ByRef pMonth As UInteger, ByRef pDay As UShort, ByRef pHour As UShort, ByRef pMinute As UShort, ByRef pSecond As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Erase_Time_Module", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Erase_Time_Module(ByRef pHandle As UShort, ByRef pModule As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time_Module_Start_Time", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time_Module_Start_Time(ByRef pHandle As UShort, ByRef pModule As UInteger, ByRef pYear As UShort, ByRef pMonth As UShort, ByRef pDay As UShort, ByRef pHour As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time_Module_Start_Time_Now", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time_Module_Start_Time_Now(ByRef pHandle As UShort, ByRef pModule As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time_Module_Start_Time_Now_PC", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time_Module_Start_Time_Now_PC(ByRef pHandle As UShort, ByRef pModule As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time_Module_End_Time", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time_Module_End_Time(ByRef pHandle As UShort, ByRef pModule As UInteger, ByRef pYear As UShort, ByRef pMonth As UShort, ByRef pDay As UShort, ByRef pHour As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Set_Time_Module_Duration", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Set_Time_Module_Duration(ByRef pHandle As UShort, ByRef pModule As UInteger, ByRef pDays As UInteger, ByRef pHours As UShort) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Check_Time_Module", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Check_Time_Module(ByRef pHandle As UShort, ByRef pModule As UInteger, ByRef pYear As UShort, ByRef pMonth As UShort, ByRef pDay As UShort, ByRef pHour As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Check_Time_Module_Now", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Check_Time_Module_Now(ByRef pHandle As UShort, ByRef pModule As UInteger, ByRef RemainDays As UInteger, ByRef RemainHours As UShort) As Integer
    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Check_Time_Module_Now_PC", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Check_Time_Module_Now_PC(ByRef pHandle As UShort, ByRef pModule As UInteger) As Integer

    End Function
    <DllImport("UniKey.DLL", EntryPoint:="UniKey_Get_Version", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Shared Function UniKey_Get_Version(ByRef pHandle As UShort, ByRef lp1 As UInteger) As Integer
    End Function
    ''' <summary>
    ''' A value of -1 means no key is logged on. Each login method and LogOut set it back to -1
    ''' before or after talking to the library.
    ''' </summary>
    Public Shared Handle As Long = -1
    ''' <summary>
    ''' Searches for keys and logs on to them. Find fills slot 0, and Find_Next fills slots 1, 2 and
    ''' so on until it returns a nonzero status. The method then tries a vendor or user logon on the
    ''' found handles and leaves Handle and HID at the last key that accepted. It throws nothing,
    ''' and callers detect failure by Handle still being -1.
    ''' </summary>
    Private Shared Sub FLH1(Optional AdminLogin As Boolean = False)
        ' Indexes 0 to 32, so these arrays hold up to 33 handles and their matching first password
        ' words.
        Dim [handles](32) As Long
        Dim password1(32) As UInteger
        Dim password2 As UInteger = 2
        Dim nret As Integer
        Dim i As Integer


        ' i is still 0 here, so the first key found goes into slot 0.
        password1(i) = 3
        nret = UniKey_Find([handles](i), password1(i), password2)
        ' The library writes back through the ByRef password2, and the value it leaves after the
        ' first Find sets how many slots the logon loop visits. For example, if it comes back as
        ' 1, only slot 0 is tried, whatever i reaches.
        Dim keyCount As UInteger = password2
        While nret = 0
            i += 1
            ' Both password inputs are reset before each Find_Next call because the previous call
            ' overwrote them.
            password2 = 2
            password1(i) = 3
            nret = UniKey_Find_Next([handles](i), password1(i), password2)
        End While

        ' i is 0 only when the first Find failed, because the loop increments i only after a
        ' successful call.
        If i = 0 Then HID = 0

        ' keyCount is UInteger and 1 is Integer, so the subtraction is done in Long. When keyCount
        ' is 0 the upper bound is -1 and the body never runs.
        For i = 0 To keyCount - 1
            ' Chooses the four-word vendor logon for admin access and the two-word user logon
            ' otherwise.
            If AdminLogin Then
                nret = UniKey_Vender_Logon([handles](i), 34623, 14187, 37979, 49348)
            Else
                nret = UniKey_User_Logon([handles](i), 34623, 14187)

            End If

            ' Each success overwrites Handle and HID, so with several keys the last one that
            ' accepts wins. If none succeeds, Handle stays at the -1 set by the caller.
            If nret = 0 Then
                Handle = [handles](i)
                HID = password1(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The fields are cleared first so that a failed search cannot leave the previous key's handle
    ''' and id in place.
    ''' </summary>
    Public Shared Sub AdminLogIn()
        Handle = -1
        HID = 0

        Call FLH1(True)
    End Sub
    ''' <summary>
    ''' Handle and HID are cleared before the status is checked, so the class points at no key even
    ''' when the logoff call fails and throws.
    ''' </summary>
    Public Shared Sub LogOut()
        Dim retI As Integer
        retI = UniKey_Logoff(Handle)
        Handle = -1
        HID = 0
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as AdminLogIn, but FLH1 uses the user logon.
    ''' </summary>
    Public Shared Sub LogIn()
        Handle = -1
        HID = 0

        Call FLH1()
    End Sub
    ''' <summary>
    ''' Reads the clock only from keys whose type code is 101 and returns Date.Today for any other
    ''' type. The key's year is treated as an offset from 2000. For example, year 24, month 3, day
    ''' 5, 9:07:00 becomes the text "2024-3-5 9:7:0" and is parsed with the en-US culture.
    ''' </summary>
    Public Shared Function GetDateTime() As Date
        Dim retI As Integer

        Dim Year As UInteger
        Dim Month As UInteger
        Dim Day As UShort
        Dim Hour As UShort
        Dim Minute As UShort
        Dim Second As UShort

        ' GetUnikeyType throws when its own call fails, so a missing key raises an exception here
        ' instead of falling back to today's date.
        If GetUnikeyType() = 101 Then
            retI = UniKey_Get_Time(Handle, Year, Month, Day, Hour, Minute, Second)

            If retI <> 0 Then
                Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
            End If
            ' A fixed culture makes the year-month-day text parse the same way on any machine,
            ' whatever its regional date settings are.
            Dim iProvider As IFormatProvider = New  _
            CultureInfo("en-US", True)
            Return Convert.ToDateTime((Year + 2000).ToString & "-" & Month.ToString & "-" & Day.ToString & " " & Hour.ToString & ":" & Minute.ToString & ":" & Second.ToString, iProvider)
        End If
        Return Date.Today

    End Function
    ''' <summary>
    ''' Returns the type code the key reports. A nonzero status throws, so callers never receive a
    ''' type code from a failed read.
    ''' </summary>
    Public Shared Function GetUnikeyType() As Long
        Dim retI As Integer
        Dim retL As Long = 0
        retI = UniKey_Get_Type(Handle, retL)

        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCr & "Err Code: " & retI)
        End If
        Return retL

    End Function
    ''' <summary>
    ''' Reads 16 bytes from key memory at &amp;HFA0, decrypts them in place, decodes them as UTF-8
    ''' and trims them. It then compares the result with the 16-character id built from HID. Option
    ''' Compare Text at the top of the file makes that final comparison case-insensitive.
    ''' </summary>
    Public Shared Function CheckAppID() As Boolean
        Dim retI As Integer
        Dim data(15) As Byte
        retI = UniKey_Read_Memory(Handle, &HFA0, data.Length, data(0))
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If

        ' Decryption writes back into the same data array, so after this call data holds the text
        ' that is compared below.
        retI = UniKey_Decrypt(Handle, data.Length, 1, data(0))
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If
        ' The expected id is always exactly 16 characters, matching the 16 bytes read. For
        ' example, HID 12345 gives "Belroro@12345", which is padded to "Belroro@12345XXX".
        Dim AppID As String = "Belroro@" & HID
        If AppID.Length > 16 Then AppID = AppID.Substring(0, 16)
        If AppID.Length < 16 Then AppID = AppID.PadRight(16, "X"c)
        ' Trim removes only surrounding whitespace, not the X padding, so the stored text must
        ' contain the padding itself. Because comparison is case-insensitive, lowercase x padding
        ' would also match.
        Return AppID = System.Text.Encoding.UTF8.GetString(data).Trim()
    End Function
    ''' <summary>
    ''' Runs the key's third calculation with start address 0 and module 1 and requires all four
    ''' returned registers to equal fixed values. A mismatch returns False, and a failed call
    ''' throws.
    ''' </summary>
    Public Shared Function CheckCal3() As Boolean
        Dim retI As Integer
        Dim a As UShort, b As UShort, c As UShort, d As UShort
        retI = UniKey_Calculate3(Handle, 0, 1, a, b, c, d)
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If
        Return (a = 38 And b = 3648 And c = 72 And d = 96)
    End Function
    ''' <summary>
    ''' Picks one of two module values at random and runs the second calculation at start address
    ''' 50. The four returned registers must match the set expected for that choice. Rnd returns a
    ''' value in [0, 1), so iRnd is 1 or 2, and Choose is 1-based. For example, Rnd = 0.7 gives
    ''' Int(2.4) = 2, which selects 23445.
    ''' </summary>
    Public Shared Function CheckCal2() As Boolean
        ' Randomize seeds from the system timer, so repeated calls can pick different module
        ' values.
        Randomize()
        Dim retI As Integer
        Dim iRnd As Integer = Int((2 * Rnd()) + 1)
        Dim addr As UShort = CType(Choose(iRnd, 45466, 23445), UShort)
        Dim a As UShort, b As UShort, c As UShort, d As UShort
        retI = UniKey_Calculate2(Handle, 50, addr, a, b, c, d)
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If
        Select Case iRnd
            Case 1
                Return (a = 24705 And b = 36904 And c = 24861 And d = 64514)
            Case 2
                Return (a = 41843 And b = 61258 And c = 19309 And d = 817)
        End Select
        ' The formula keeps iRnd at 1 or 2, so this line is only a fallback when neither case
        ' matches.
        Return False
    End Function
    ''' <summary>
    ''' Checks the first calculation against values computed on the host. One call at start address
    ''' 50 with module 0 returns oA and oB. A second call at start address 0 with module iRnd
    ''' receives four random register values and overwrites c and d. The expected c is oA + ModuleID
    ''' + (c0 Xor d0), where c0 and d0 are the original c and d. For example, oA = 10, oB = 20,
    ''' ModuleID = 21, c0 = 5 and d0 = 3 give expected c = 37 and d = 47.
    ''' </summary>
    Public Shared Function CheckCal1() As Boolean
        Randomize()
        Dim retI As Integer
        Dim a As UShort = CType(Int((337 * Rnd()) + 1), UShort)
        Dim b As UShort = CType(Int((457 * Rnd()) + 1), UShort)
        Dim c As UShort = CType(Int((666 * Rnd()) + 1), UShort)
        ' y and z keep the original c and d, because the second Calculate1 call overwrites c and d
        ' through ByRef.
        Dim y As UShort = c
        Dim d As UShort = CType(Int((431 * Rnd()) + 1), UShort)
        Dim z As UShort = d

        Randomize()
        Dim ModuleID As UShort
        ' iRnd is 1 to 6. The key receives iRnd as its module argument, while ModuleID, the
        ' matching entry of the list, is the amount added on the host side.
        Dim iRnd As Integer = Int((6 * Rnd()) + 1)
        ModuleID = CType(Choose(iRnd, 21, 45, 51, 37, 27, 17), UShort)

        Dim oA As UShort
        Dim oB As UShort
        ' The register C and D arguments are literals, so they go in as temporaries and only oA
        ' and oB are read back.
        retI = UniKey_Calculate1(Handle, 50, 0, oA, oB, 0, 0)
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If
        retI = UniKey_Calculate1(Handle, 0, iRnd, a, b, c, d)
        If retI <> 0 Then
            Throw New Exception("Lock read error." & vbCrLf & "Err Code: " & retI)
        End If

        ' The values returned in a and b by the second call are discarded and replaced with oA and
        ' oB offset by ModuleID.
        a = CType(oA + ModuleID, UShort)
        b = CType(oB + ModuleID, UShort)

        ' z now holds the original c Xor the original d, and y and z then become the expected c
        ' and d.
        z = y Xor z
        y = CType(a + z, UShort)
        z = CType(b + z, UShort)


        ' Compares the c and d that the key returned from the second call with the values computed
        ' on the host.
        Return (y = c And z = d)
    End Function
End Class
