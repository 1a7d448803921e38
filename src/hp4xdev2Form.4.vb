Partial Public Class hp4xdev2Form
    Inherits System.Windows.Forms.Form

#Region "hp4xdev2Form controls"
#End Region

End Class
