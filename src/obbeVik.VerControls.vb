Partial Public Class obbeVik
    Inherits System.Windows.Forms.Form

End Class
