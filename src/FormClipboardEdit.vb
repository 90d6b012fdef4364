''' <summary>
''' Form whose Value property reads and writes its txtValue text box.
''' </summary>
Public Class FormClipboardEdit

#Region " Propertys "

    ''' <summary>
    ''' Has no backing field, so reading returns the user's current edits.
    ''' </summary>
    Public Property Value() As String
        Get
            Return Me.txtValue.Text
        End Get
        Set(ByVal value As String)
            Me.txtValue.Text = value
        End Set
    End Property

#End Region

End Class
