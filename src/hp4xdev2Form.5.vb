#Region "Imports statements"

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Guid
Imports System.Threading
Imports System.IO.Ports
Imports Microsoft.Win32

#End Region

Partial Public Class hp4xdev2Form
    Inherits System.Windows.Forms.Form

End Class
