' Stand-in for the report server's session type library (CrystalEnterpriseLib):
' only the type that 004_CrystalEnterpriseControlsLib names, so that it compiles.
' No report server here.
Namespace CrystalEnterpriseLib

    ' A logged-on session, handed to the object tree.
    Public Interface EnterpriseSession
    End Interface

End Namespace
