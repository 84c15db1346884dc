''' <summary>
''' Shared collections for the whole application; GetDispositivos filters cllDispositivosPorCliente
''' by client.
''' </summary>
Module mdlVariosObjetos
    Public cllAgrupacionesPorCliente As New Collection
    Public cllDispositivosPorCliente As New Collection
    Public cllDivisas As New Collection
    Public cllPosicionVentanasMDI As New Collection
End Module
