Module mdlWebAPI_PeticionesIniciales

    '++++++++++++++++++++++++++
    'Datatables globles WEB API que recogen la inforación obtenida en las peticiones iniciales lanzadas en cada login
    Public dtWEBAPI_CustomersAllowed As DataTable = Nothing
    Public dtWEBAPI_AllGroupsOfMetersAllowed As DataTable = Nothing
    Public dtWEBAPI_Variables As DataTable = Nothing
    Public dtWEBAPI_AlertTypes As DataTable = Nothing

End Module
