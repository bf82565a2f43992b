' Stand-in for the ADODB interop types that JRO's declarations name; nothing calls their members.
Namespace Global.ADODB
    Public Interface Connection
    End Interface

    Public Interface Recordset
    End Interface
End Namespace
