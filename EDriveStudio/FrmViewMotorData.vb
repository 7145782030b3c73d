''' <summary>
''' Declares a public class that adds no members of its own.
''' </summary>
Public Class FrmViewMotorData

End Class
