''' <summary>
''' The database connection, read like every other setting of the program. An empty setting points
''' at the database prendario on this machine.
''' </summary>
Module conexion
    Public Function driver() As String
        Dim cadena As String = GetSetting("Prendario", "keys", "driver", "")
        If cadena = "" Then
            cadena = "Host=localhost;Database=prendario;Username=prendario;Password=prendario"
        End If
        Return cadena
    End Function
End Module
