' Stand-in for the Windows Media Player ActiveX control, which can't be had on these machines.
' It plays nothing: it only keeps the members Form1 uses and raises DoubleClickEvent on a double-click.
Public Class AxWindowsMediaPlayer
    Inherits Control
    Implements System.ComponentModel.ISupportInitialize

    Public Event DoubleClickEvent(ByVal sender As Object, ByVal e As _WMPOCXEvents_DoubleClickEvent)
    Public Property URL As String = ""
    Public Property enableContextMenu As Boolean = True
    Public Property fullScreen As Boolean
    Public Property OcxState As AxHost.State

    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        RaiseEvent DoubleClickEvent(Me, New _WMPOCXEvents_DoubleClickEvent())
    End Sub

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class _WMPOCXEvents_DoubleClickEvent
End Class
