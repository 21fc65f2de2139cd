' Stand-in for the host SDK's KernelManageObject.CLMManageObject, the base of the host's plug-in
' objects. Each member that a plug-in overrides has a plain default.
Namespace KernelManageObject
    Public Class CLMManageObject
        Public m_privateobjectwrp As Object
        Public IsVirtual As Boolean

        Public Overridable Sub Init(ByVal objet As Object)
            m_privateobjectwrp = objet
        End Sub

        Public Overridable ReadOnly Property ObjectName() As String
            Get
                If m_privateobjectwrp Is Nothing Then Return ""
                Return m_privateobjectwrp.objectname
            End Get
        End Property

        Public Overridable Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Function SetPageMarkerTag() As String
            Return ""
        End Function

        Public Overridable Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        End Sub

        Public Overridable Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        End Sub

        Public Overridable Function ExportDHTMLOtherScriptPre(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
            Return True
        End Function

        Public Overridable Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
            Return True
        End Function

        Public Overridable Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
            Return True
        End Function

        Public Overridable Function ExportDHTMLOtherScriptNext(ByVal fio As KernFileIO.KernFileIO, ByVal zindex As Integer, ByVal fiojs As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Function GetPresetName() As String
            Return ""
        End Function

        Public Overridable Function GetPropertyClass() As Object
            Return Nothing
        End Function

        Public Overridable Function GetInfo() As String
            Return ""
        End Function

        Public Overridable Sub ShowTabElement(ByVal tab As TabPage)
        End Sub

        Public Overridable Sub SetTabOptions(ByVal tab As Object)
        End Sub

        Public Overridable Sub SetTabPosition(ByVal tab As Object)
        End Sub

        Public Overridable Sub CopyFrom(ByVal obj As CLMManageObject)
        End Sub

        Public Overridable Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        End Sub

        Public Overridable Function WantLink() As Integer
            Return 0
        End Function

        Public Overridable Function WantDefaultMouseEvents() As Boolean
            Return True
        End Function

        Public Overridable Function WantDefaultVisualActions() As Boolean
            Return True
        End Function

        Public Overridable Function WantDefaultControlBarActions() As Boolean
            Return True
        End Function

        Public Overridable Sub GetAnchorFlags(ByRef bMove As Boolean, ByRef bForceProportional As Boolean, ByRef bLeft As Boolean, ByRef bTop As Boolean, ByRef bRight As Boolean, ByRef bBottom As Boolean)
        End Sub
    End Class
End Namespace
