''' <summary>
''' Holds a shared integer that mainui polls against its count of started workers.
''' </summary>
Public Class ThreadCounter
    Public Tc As Integer = 0
End Class
