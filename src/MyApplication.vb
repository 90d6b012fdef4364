' Starts the program through a named mutex and runs the main form only in the first instance. If
' an unhandled exception escapes the form, it is logged and the user may restart with a fresh
' form. Shared helpers give the executable's folder, add exception details to a log file, and
' build the version string.
Imports System.IO
Imports System.Text
Imports System.Reflection

Public Class MyApplication

	' バージョン情報
	Public Const Name As String = "ClipLister.NET"
	Public Const Creator As String = "selrifen"
	Public Const CreateDate As String = "2004/03/14"
    Public Const Customer As String = "selrifen"
    Public Const CustomeDate As String = "2009/05/01"

	' バージョン情報(Beta)
	Public Const BetaVersion As String = "β3"

	' History ディレクトリ名
	Public Const HistoryDirectory As String = "History\"

	' XMLファイル
	Public Const XMLFileName As String = "ClipLister.NET.xml"

	' ReadMeファイル
	Public Const ReadMeFileName As String = "ReadMe.txt"

	' 例外ファイル
	Public Const LogFileName As String = "Exception.log"

	' Mutex
	Private Shared _mutex As System.Threading.Mutex

	' エントリーポイント
	<STAThreadAttribute()> _
	Public Shared Sub Main()
		Try
			Dim canRun As Boolean
			Dim app As FormMain = Nothing
			Dim retry As Boolean

			' canRun is true only when this call created the mutex; a later instance still
			' constructs FormMain but skips Application.Run, so it exits without a window.
			_mutex = New System.Threading.Mutex(True, Name, canRun)
			Do
				retry = False
				Try
					app = New FormMain
					If canRun Then
						Application.Run(app)
					End If
				Catch ex As Exception
					ErrorLogOutPut(ex)
					If MessageBox.Show("予期せぬエラーが発生致しました。" & vbCrLf & "ClipLister.NETを再起動しますか？", Name, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1) _
					  = DialogResult.Yes Then
						retry = True
					End If
					' The failed form is disposed so each retry starts from a newly constructed
					' FormMain.
					If app IsNot Nothing Then
						app.Dispose()
					End If
				End Try
			Loop While retry = True
		Catch ex As Exception
			' Catches failures outside the retry loop, such as creating the mutex.
			ErrorLogOutPut(ex)
			MessageBox.Show("予期せぬエラーが発生致しました。" & vbCrLf & "ClipLister.NETを起動できません。", Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			If _mutex IsNot Nothing Then
				_mutex.Close()
			End If
		End Try
	End Sub

	Public Shared Function AppPath() As String
		Dim dirPath As String

		dirPath = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
		' Adds a trailing backslash so callers can append file names directly, as ErrorLogOutPut
		' does.
		If Right(dirPath, 1) <> "\" Then
			dirPath &= "\"
		End If
		Return dirPath
	End Function

	Public Shared Sub ErrorLogOutPut(ByVal aEx As Exception)
		Dim sw As StreamWriter = Nothing
		Try
			Try
				' Opens in append mode. Write errors are swallowed so logging cannot throw from
				' Main's handlers.
				sw = New StreamWriter(AppPath() & LogFileName, True, Encoding.UTF8)
				With sw
					.WriteLine("--------------------------------------------------")
					.WriteLine(Now.ToString())
					.WriteLine("ClipLister.NET[" & GetVersion() & "]")
					.WriteLine()
					.WriteLine(aEx.ToString())
					.WriteLine()
				End With
			Catch ex As Exception
			End Try
		Finally
			If sw IsNot Nothing Then
				sw.Close()
			End If
		End Try
	End Sub

	Public Shared Function GetVersion() As String
		With Assembly.GetExecutingAssembly().GetName().Version()
			Return "ver." & .Major.ToString & "." & .Minor.ToString & BetaVersion & " (" & .Build.ToString & ")"
		End With
	End Function
End Class
