Partial Public Class Bars3NLDat6
    Inherits Form
End Class
