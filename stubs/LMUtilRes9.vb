' Stand-in for the host SDK's LMUtilRes9.LMShadowLine: a control that draws a shadow line.
Namespace LMUtilRes9
    Public Class LMShadowLine
        Inherits Control

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, Width, 0)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, 1, Width, 1)
        End Sub
    End Class
End Namespace
