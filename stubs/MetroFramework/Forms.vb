' Stand-in for MetroFramework's form (no package registry serves it): a plain Windows Forms form.
Namespace Forms

    Public Class MetroForm
        Inherits Form

        Public Property DisplayHeader As Boolean = True

        ''' <summary>False fixes the border, so the user cannot resize the form.</summary>
        Public Property Resizable As Boolean
            Get
                Return FormBorderStyle = FormBorderStyle.Sizable
            End Get
            Set(value As Boolean)
                FormBorderStyle = If(value, FormBorderStyle.Sizable, FormBorderStyle.FixedSingle)
            End Set
        End Property
    End Class

End Namespace
