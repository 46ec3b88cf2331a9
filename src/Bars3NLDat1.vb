Partial Public Class Bars3NLDat1
    Inherits Form
End Class
