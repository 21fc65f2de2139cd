' Stand-in for the host SDK's LMHypKernelWrp9: the object wrapper (CLMObject) and the page's kernel
' (CLMKernel) that the host hands to its plug-in objects.
Namespace LMHypKernelWrp9
    Public Class CLMObject
        Public objectname As String
        Public w As Integer
        Public h As Integer
        Public PublishOnInternet As Boolean = True
        Private m_kernel As CLMKernel
        Private m_eventsName() As String = {}
        Private m_eventsDescription() As String = {}
        Private m_actionsName() As String = {}
        Private m_actionsDescription() As String = {}

        Public Sub New(ByVal kernel As CLMKernel, ByVal name As String)
            m_kernel = kernel
            objectname = name
        End Sub

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub

        Public Sub GetEventsName(ByRef names() As String)
            names = m_eventsName
        End Sub

        Public Sub GetEventsDescription(ByRef descriptions() As String)
            descriptions = m_eventsDescription
        End Sub

        Public Sub SetEventsNameDescription(ByVal names() As String, ByVal descriptions() As String)
            m_eventsName = names
            m_eventsDescription = descriptions
        End Sub

        Public Sub GetActionsName(ByRef names() As String)
            names = m_actionsName
        End Sub

        Public Sub GetActionsDescription(ByRef descriptions() As String)
            descriptions = m_actionsDescription
        End Sub

        Public Sub SetActionsNameDescription(ByVal names() As String, ByVal descriptions() As String)
            m_actionsName = names
            m_actionsDescription = descriptions
        End Sub
    End Class

    Public Class CLMKernel
        ' The version of the page being read, as "a.b.c.d"; the host sets it.
        Public CurPageVersion As String = "0.0.0.0"
        Public ApplicationLanguage As String = "en-US"
        Public ReadOnly Objects As New List(Of KernelManageObject.CLMManageObject)
        Public ReadOnly UndoEntries As New List(Of CLMObject)

        Public Function GetCurPageVersion() As Double
            Return VersionStringToDouble(CurPageVersion)
        End Function

        ' Each of the four parts takes three digits, so the order of the numbers is the order of
        ' the versions.
        Public Function VersionStringToDouble(ByVal version As String) As Double
            Dim result As Double = 0
            For Each part As String In version.Split("."c)
                result = result * 1000 + CInt(part)
            Next
            Return result
        End Function

        ' The names start at index 1; index 0 is left empty.
        Public Sub GetListObjectName(ByRef names() As String)
            names = New String() {""}.Concat(Objects.Select(Function(o) o.ObjectName)).ToArray()
        End Sub

        Public Sub GetAppliactionLanguage(ByRef language As String)
            language = ApplicationLanguage
        End Sub

        Public Sub PushUndoModifyObject(ByVal obj As CLMObject, ByVal flag As Boolean)
            UndoEntries.Add(obj)
        End Sub
    End Class
End Namespace
