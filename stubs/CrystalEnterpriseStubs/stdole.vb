' Stand-in for the OLE Automation type library (stdole): only the type that
' 004_CrystalEnterpriseControlsLib names, so that it compiles. No COM here.
Namespace stdole

    ' The font handed to the controls' Font property put (dispatch id -512).
    Public Interface IFontDisp
    End Interface

End Namespace
