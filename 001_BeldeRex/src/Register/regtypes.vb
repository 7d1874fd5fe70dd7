Namespace Register
''' <summary>
''' The hive that klsRegister opens; ClassesRoot, the first, is the one sluit resets to.
''' </summary>
Public Enum regtypes
    ClassesRoot
    CurrentConfig
    CurrentUser
    DynData
    LocalMachine
    PreformanceData
    Users
End Enum
''' <summary>
''' What klsSReg.opstarten does with the logon entry: save it or remove it.
''' </summary>
Public Enum opst
    Opslaan
    Wis
End Enum
End Namespace
