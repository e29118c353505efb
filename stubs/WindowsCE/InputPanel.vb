' Stand-in for Microsoft.WindowsCE.Forms.InputPanel, the handheld's soft keyboard (a device).
' It keeps Enabled and tells when it changes; nothing is shown.
Imports System.ComponentModel

Namespace Microsoft.WindowsCE.Forms

    Public Class InputPanel
        Inherits Component

        Private acik As Boolean
        Public Event EnabledChanged As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Enabled As Boolean
            Get
                Return acik
            End Get
            Set(ByVal value As Boolean)
                If acik = value Then Return
                acik = value
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

End Namespace
