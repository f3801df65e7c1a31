' Stand-in device, sensors of 002_BriraVel (3, 6 or 12 tare tables): identity, factory
' configuration and the input voltages.
Module Sensor

    Function Setup(ByVal sType As String) As Boolean
        Return False
    End Function

    Sub Factory()
    End Sub

    Function Answer(ByVal d() As Byte) As Byte()
        Return Nothing
    End Function

End Module
