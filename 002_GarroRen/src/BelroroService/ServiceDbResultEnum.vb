' The licence service's answer codes for SupportCheck, as UpdateForm.IsValid compares them
' (GarroRen.BelroroService.ServiceDbResultEnum; no file of the service reference defines it).
' The service's real numbers are unknown: these are plain values in the order the code names them.
Namespace BelroroService

    Public Enum ServiceDbResultEnum As Integer
        Valid = 0
        LockNoSupport = 1
        NoFound = 2
    End Enum

End Namespace
