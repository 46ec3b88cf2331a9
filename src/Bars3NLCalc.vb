Partial Public Class Bars3NLCalc
    Inherits Form
End Class
