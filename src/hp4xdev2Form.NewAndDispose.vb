' Builds the form's designer controls on construction, and on disposal releases the components
' container before handing off to the base form's cleanup.
Option Strict On
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.io
Imports System.Drawing.Imaging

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

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is released only when disposing is True, not from the finalizer path, and is
        ' skipped when it is Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base Form still releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
