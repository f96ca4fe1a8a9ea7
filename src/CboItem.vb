''' <summary>
''' Holds a display string together with an arbitrary object, so code can store a label and its
''' matching value in one list entry.
''' </summary>
Public Class CboItem
#Region "Module Variables"
    Private vText As String
    Private vItem As Object
#End Region
#Region "Constructor"
    Public Sub New(ByVal vData As String)
        ' The one-argument form passes the same string as both text and item, so Item then holds
        ' that String.
        Me.New(vData, vData)
    End Sub
    Public Sub New(ByVal vData As String, ByVal nItem As Object)
        vText = vData
        vItem = nItem
    End Sub
#End Region
#Region "Properties"
    Public Property Text() As String
        Get
            Return vText
        End Get
        Set(ByVal Value As String)
            vText = Value
        End Set
    End Property
    Public Property Item() As Object
        Get
            Return vItem
        End Get
        Set(ByVal Value As Object)
            vItem = Value
        End Set
    End Property
#End Region
End Class
