' Stand-in for the host SDK's KernFileIO.KernFileIO: a text file that the host opens, written or
' read one line at a time.
Namespace KernFileIO
    Public Class KernFileIO
        Implements IDisposable
        Private m_writer As IO.StreamWriter
        Private m_reader As IO.StreamReader

        Public Sub New(ByVal path As String, ByVal write As Boolean)
            If write Then
                m_writer = New IO.StreamWriter(path)
            Else
                m_reader = New IO.StreamReader(path)
            End If
        End Sub

        Public Sub WriteString(ByVal s As String)
            m_writer.WriteLine(s)
        End Sub

        ' Past the end of the file, s is left empty.
        Public Sub LoadStringW(ByRef s As String)
            s = If(m_reader.ReadLine(), "")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_writer IsNot Nothing Then m_writer.Dispose()
            If m_reader IsNot Nothing Then m_reader.Dispose()
        End Sub
    End Class
End Namespace
