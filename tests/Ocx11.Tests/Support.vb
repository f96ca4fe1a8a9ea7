Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Reaches a control's private parts the way only a mouse or the designer would.</summary>
Module Support
    ''' <summary>
    ''' Walks from the runtime type up through its base types, because GetField and GetProperty
    ''' never return private members declared on a base class. At each level fields are tried before
    ''' properties, and a name found nowhere throws MissingMemberException.
    ''' </summary>
    Public Function Part(owner As Object, name As String) As Object
        Dim t As Type = owner.GetType()
        Do
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If f IsNot Nothing Then Return f.GetValue(owner)
            Dim p = t.GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If p IsNot Nothing Then Return p.GetValue(owner, Nothing)
            t = t.BaseType
        Loop While t IsNot Nothing
        Throw New MissingMemberException(owner.GetType().Name, name)
    End Function

    Public Function Invoke(owner As Object, name As String, ParamArray args() As Object) As Object
        ' Looks only on the runtime type, which still finds protected members inherited from
        ' Control, such as OnClick and OnKeyPress. An unknown name makes GetMethod return Nothing,
        ' and the call then fails.
        Return owner.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(owner, args)
    End Function

    ''' <summary>Shows a form holding the control, as a host form would.</summary>
    Public Function Host(ParamArray controls() As Control) As Form
        Dim f As New Form With {.Width = 900, .Height = 700}
        f.Controls.AddRange(controls)
        f.Show()
        ' Pumps pending window messages after Show so the control is shown and painted before the
        ' test reads it.
        Application.DoEvents()
        Return f
    End Function
End Module
