' Stand-in for the Microsoft Script Control COM class (MSScriptControl, not served by any registry): the
' host only declares a field of this type and calls no member.
Namespace MSScriptControl

    <ComVisible(True), ProgId("MSScriptControl.ScriptControl")>
    Public Class ScriptControl
    End Class

End Namespace
