' Stand-in for the report server's InfoStore type library (CrystalInfoStoreLib):
' only the types that 004_CrystalEnterpriseControlsLib names, so that it compiles.
' No report server here.
Namespace CrystalInfoStoreLib

    ' An object of the report server, passed to and from the controls.
    Public Interface InfoObject
    End Interface

    ' A collection of such objects.
    Public Interface InfoObjects
    End Interface

End Namespace
