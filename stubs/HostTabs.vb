' Stand-ins for the host's options and position tabs, which the host hands to a plug-in object's
' SetTabOptions and SetTabPosition. They show what they were given.
Namespace HostTabs
    Public Class TabOptions
        Inherits Label

        Public Sub Init(ByVal obj As LMHypKernelWrp9.CLMObject, ByVal name As String)
            Text = name + ": " + obj.objectname
        End Sub
    End Class

    Public Class TabPosition
        Inherits Label

        ' The flags say which of the position settings the object allows.
        Public Sub InitTP(ByVal obj As LMHypKernelWrp9.CLMObject, ByVal ParamArray flags() As Boolean)
            Text = obj.objectname + " " + obj.w.ToString() + " x " + obj.h.ToString() + ": " + String.Join(" ", flags)
        End Sub
    End Class
End Namespace
