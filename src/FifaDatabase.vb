Public Class FifaDatabase

    Public Sub readDB()

    End Sub

    Public Sub save()

    End Sub

    Public Sub loaddb()

    End Sub

    Public Sub writedb()

    End Sub
End Class
