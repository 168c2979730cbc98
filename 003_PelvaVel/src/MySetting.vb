Imports PelvaVel.MySqlServer

''' <summary>
''' The program's settings: database settings (stpGetdatabasesetting / stpSetdatabasesetting on the
''' default connection), per-user settings (VB's SaveSetting/GetSetting) and the local settings file
''' setting.ini beside the program, one "n*/key/*value" line per setting.
''' </summary>
Public Module MySetting
    Public Enum SettingType
        [Default] = 0
        AppSettings = 1
        Database = 2
    End Enum

    Private Const AppName As String = "PelvaVel"
    Private Const LocalSettingFile As String = "setting.ini"

    ''' <summary>Stores Value (as its String form) under Key in the product database, for everyone (userid 0).</summary>
    Public Sub SqlSaveSetting(Key As String, Value As Object, Optional T As SettingType = SettingType.Default)
        Dim Cmd As New CustomCommand("stpSetdatabasesetting", CustomCommand.R_DefaultConnection)
        Try
            Cmd.Parameters("@keyname", Key, "@userid", 0, "@Keyvalue", CStr(Value))
            Cmd.Execute()
        Finally
            Cmd.Dispose()
        End Try
    End Sub

    ''' <summary>The database setting Key; AltKey's when Key has none; Default when neither has one.</summary>
    Public Function SqlGetSetting(Key As String, DefaultValue As Object, Optional T As SettingType = SettingType.Default, Optional AltKey As String = "") As String
        Dim Value As String = SqlReadSetting(Key)
        If Value = "" AndAlso AltKey <> "" Then Value = SqlReadSetting(AltKey)
        If Value = "" Then Return CStr(DefaultValue)
        Return Value
    End Function

    Private Function SqlReadSetting(Key As String) As String
        Dim Cmd As New CustomCommand("stpGetdatabasesetting", CustomCommand.R_DefaultConnection)
        Try
            Cmd.Parameters("@keyname", Key, "@userid", 0)
            Cmd.Parameter("@Keyvalue", "", 4000, ParameterDirection.Output)
            Cmd.Execute()
            Dim Value As Object = Cmd.Parameter("@Keyvalue")
            If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
            Return CStr(Value)
        Finally
            Cmd.Dispose()
        End Try
    End Function

    ''' <summary>Stores Value (as its String form) in the user's settings, section T.</summary>
    Public Sub RegSaveSetting(Key As String, Value As Object, T As SettingType)
        SaveSetting(AppName, T.ToString, Key, CStr(Value))
    End Sub

    ''' <summary>The user's setting Key in section T, or Default when it has none.</summary>
    Public Function RegGetSetting(Key As String, DefaultValue As Object, T As SettingType, Optional X As Object = Nothing) As Object
        Dim Value As String = GetSetting(AppName, T.ToString, Key, "")
        If Value = "" Then Return DefaultValue
        Return Value
    End Function

    Private Function LocalSettingPath() As String
        Return myTools.IOTools.AppCurrentDir & LocalSettingFile
    End Function

    ''' <summary>The lines of the local settings file; an empty array when there is no file.</summary>
    Public Function GetAllLocalSettingLines() As String()
        If Not IO.File.Exists(LocalSettingPath) Then Return New String() {}
        Return IO.File.ReadAllLines(LocalSettingPath)
    End Function

    ''' <summary>Writes Lines as the local settings file, leaving out Nothing entries.</summary>
    Public Sub SaveAllLocalSettingLines(Lines As String())
        IO.File.WriteAllLines(LocalSettingPath, Lines.Where(Function(Line) Line IsNot Nothing).ToArray)
    End Sub

    ''' <summary>Removes the local settings line(s) whose key ("n*/key/*value") is Key.</summary>
    Public Sub FileDeleteSetting(Key As String, T As SettingType)
        Dim Kept As New List(Of String)
        For Each Line In GetAllLocalSettingLines()
            Dim KeyStart As Integer = Line.IndexOf("*/")
            Dim KeyEnd As Integer = If(KeyStart < 0, -1, Line.IndexOf("/*", KeyStart + 2))
            If KeyEnd < 0 OrElse Not String.Equals(Line.Substring(KeyStart + 2, KeyEnd - KeyStart - 2), Key, StringComparison.OrdinalIgnoreCase) Then
                Kept.Add(Line)
            End If
        Next
        SaveAllLocalSettingLines(Kept.ToArray)
    End Sub

    ''' <summary>"X,Y,Width,Height".</summary>
    Public Function ConvertBoundToSrting(R As Rectangle) As String
        Return R.X & "," & R.Y & "," & R.Width & "," & R.Height
    End Function

    Public Function ConvertSrtingToBound(S As String) As Rectangle
        Dim Parts() As String = S.Split(","c)
        Return New Rectangle(CInt(Parts(0)), CInt(Parts(1)), CInt(Parts(2)), CInt(Parts(3)))
    End Function
End Module
