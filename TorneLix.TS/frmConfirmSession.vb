''' <summary>
''' Declares a public class whose body defines no members or logic.
''' </summary>
Public Class frmConfirmSession

End Class
