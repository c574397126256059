' Stand-in for the authoring environment's contract ElnetoInterfaceEngine.IModulePropAPI: what
' the host calls on a module's property page.

Namespace ElnetoInterfaceEngine

    Public Interface IModulePropAPI
        Sub SetHost(ByRef theHost As Object)
        ReadOnly Property Dirty As Boolean
        WriteOnly Property Enabled As Boolean
        Sub Apply()
        Sub LoadValues()
        Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String
    End Interface

End Namespace
