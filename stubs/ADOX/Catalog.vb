' Stand-in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security). The Access engine behind it
' can't be had here, so Create makes no database and says so. Only the member NordaLin calls.
Public Class Catalog

    Public Function Create(ByVal ConnectString As String) As Object
        Throw New NotSupportedException("The Access database engine is not available.")
    End Function
End Class
