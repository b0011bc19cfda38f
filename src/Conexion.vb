Public Delegate Sub UtilRegistryEventHandler(ByVal message As String)
Module Conexion
    Public WebDs As WebRef.Service

    'Modulos para conexion a BDs
    Public MyUnico As String = KeySeed
    Public MyUser As String
    Public MyPassword As String
End Module
