Partial Public Class Bars3NLPost
    Inherits Form
End Class
