' An example: another program opens PelvaVel's backup dialog on PelvaVel's saved default connection
' (setting.ini beside it).
Imports PelvaVel
Imports PelvaVel.MySqlServer

Module BackupExample
    Sub Main()
        Dim Cnn = BelroroSqlSetting.GetDefaultConnection(False)
        ' The dialog's settings and the backup itself run on CustomCommand's default connection.
        CustomCommand.R_DefaultConnection = Cnn
        BackupForm.CustomShow(Cnn, Nothing)
    End Sub
End Module
