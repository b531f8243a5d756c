''' <summary>
''' One entry of the controller's parameter table (create_C1650ParaInfo): its number and its name.
''' The size and the last argument are given by the table but not read.
''' </summary>
Public Class ParameterInformation
    Public ReadOnly No As Integer
    Public ReadOnly Name As String

    Public Sub New(ByVal no As Integer, ByVal name As String, ByVal size As Integer, Optional ByVal attribute As Integer = 0)
        Me.No = no
        Me.Name = name
    End Sub
End Class
