''' <summary>
''' Six procedures with empty bodies, so each call returns at once without changing any state or
''' ByRef argument.
''' </summary>
Module ProtezioneOxy
    Public Sub Commenti()

    End Sub


    Public Sub AAAScriveFileProtect()

    End Sub

    Public Sub Digitalizza(ByVal Parola As Object, ByRef Numeri As Object)

    End Sub

    Public Sub Get_info()

    End Sub

    Public Sub ReadKey()
    End Sub

    Private Sub DisplayError(ByVal error_code As Integer)

    End Sub

End Module
