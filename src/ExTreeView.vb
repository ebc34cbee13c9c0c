' A TreeView that swallows left-button double-click messages with result zero, so the base control
' never handles double-clicks.
Option Strict On
Option Explicit On

Public Class ExTreeView
    Inherits TreeView


    Const WM_LBUTTONDBLCLK As Integer = &H203

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_LBUTTONDBLCLK Then
            m.Result = System.IntPtr.Zero
        Else
            MyBase.WndProc(m)
        End If
    End Sub


End Class
