Partial Public Class hp4xdev2Form
    Inherits System.Windows.Forms.Form

End Class
