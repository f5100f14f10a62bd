' Stand-in for the ADODB COM library (Microsoft ActiveX Data Objects, not served by any registry): the host
' only declares fields of this type and calls no member, so the class carries its ProgId and nothing else.
Namespace ADODB

    <ComVisible(True), ProgId("ADODB.Connection")>
    Public Class Connection
    End Class

End Namespace
