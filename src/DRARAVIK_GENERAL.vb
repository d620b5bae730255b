Public Class DRARAVIK_GENERAL
End Class
