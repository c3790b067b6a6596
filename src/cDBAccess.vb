''' <summary>
''' Provides open and close hooks; neither fNew nor fClose does any work.
''' </summary>
Public Class cDBAccess

    Friend Sub fNew()

    End Sub

    Friend Sub fClose()
    End Sub


End Class
