' Stand-in for ADO's Recordset (ADODB, a Windows COM library that no package serves here).
' Form1 only creates one.
Namespace Global.ADODB

    Public Class Recordset
    End Class

End Namespace
