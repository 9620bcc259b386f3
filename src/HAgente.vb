''' <summary>
''' The person an approval e-mail goes to.
''' </summary>
Public Class HAgente
    Public Nome As String
    Public Email As String
End Class
