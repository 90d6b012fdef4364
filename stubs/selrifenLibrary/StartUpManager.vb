' Stand-in for selrifenLibrary.StartUpManager, a library the program uses but does not ship;
' written from its callers (FormOption, FormOptionEx). It keeps the program in the user's startup
' list, the per-user Run key of the registry.
Imports Microsoft.Win32

Namespace Global.selrifenLibrary

    Public Class StartUpManager

        Private Const RunKeyName As String = "Software\Microsoft\Windows\CurrentVersion\Run"

        ''' <summary>Tells whether an entry of this name is in the startup list.</summary>
        Public Shared Function Exists(ByVal aName As String) As Boolean
            Try
                Using lKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RunKeyName)
                    Return lKey IsNot Nothing AndAlso lKey.GetValue(aName) IsNot Nothing
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Adds the entry, or replaces its path. Returns False on failure.</summary>
        Public Shared Function Regist(ByVal aName As String, ByVal aPath As String) As Boolean
            Try
                Using lKey As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKeyName)
                    lKey.SetValue(aName, """" & aPath & """")
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Removes the entry. Returns False on failure, or when there is none.</summary>
        Public Shared Function Unregist(ByVal aName As String) As Boolean
            Try
                Using lKey As RegistryKey = Registry.CurrentUser.OpenSubKey(RunKeyName, True)
                    lKey.DeleteValue(aName)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace
