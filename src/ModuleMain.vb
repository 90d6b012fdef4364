''' <summary>
''' Holds project identification constants and AppPath, which returns the running assembly's folder
''' always ending in a backslash, so a file name can be appended directly.
''' </summary>
Module ModuleMain
  Public Const ProjectName As String = "ClipLister.NET"
  Public Const ProjectCreator As String = "selrifen"
  Public Const ProjectCreateDate As String = "2004/03/14"
  Public Const ProjectCustomer As String = "selrifen"
  Public Const ProjectCustomeDate As String = "2005/10/04"

  Public Function AppPath() As String
    Dim result As String
    result = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    If Right(result, 1) <> "\" Then
      result = result & "\"
    End If
    Return result
  End Function

End Module
