' Stand-in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security, not served by any registry): the
' host only declares fields of this type and calls no member, so the class carries its ProgId and nothing else.
Namespace ADOX

    <ComVisible(True), ProgId("ADOX.Catalog")>
    Public Class Catalog
    End Class

End Namespace
