''' <summary>
''' Declares no members here; the main form's CoffeeWare button shows this window.
''' </summary>
Public Class frm_CoffeeWare

End Class
