''' <summary>
''' Starts the example host: Example.exe PAGEFILE [FIELD ...]. It opens the page file where it
''' exists, and when the window closes it saves the page and publishes it beside the file.
''' </summary>
Public Module Program
    Public Function Main(ByVal args() As String) As Integer
        If args.Length = 0 Then
            Console.Error.WriteLine("usage: Example.exe PAGEFILE [FIELD ...]")
            Return 2
        End If
        Dim pagePath As String = args(0)
        Dim host As New Host(args.Skip(1))
        If IO.File.Exists(pagePath) Then host.LoadPage(pagePath)
        Application.Run(host.CreateWindow())
        host.SavePage(pagePath)
        host.Publish(pagePath)
        Return 0
    End Function
End Module
