' Stand-in for manalyLibrary.LabelWithWndProc, a library the program uses but does not ship;
' written from its callers (FormQuickView).

Namespace Global.manalyLibrary

    ''' <summary>A Label that hands every window message to DoWndProc after its own handling.</summary>
    Public Class LabelWithWndProc
        Inherits Label

        Public Event DoWndProc(ByRef m As Message)

        Protected Overrides Sub WndProc(ByRef m As Message)
            MyBase.WndProc(m)
            RaiseEvent DoWndProc(m)
        End Sub

    End Class

End Namespace
