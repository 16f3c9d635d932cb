''' <summary>
''' Holds a display text with one or two string values; because ToString returns Testo, list
''' controls show the text while code reads Valore or Valore2 from the selected item.
''' </summary>
Public Class ElementoLista

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal testo As String, ByVal valore As String)
        MyBase.New()
        Me.Testo = testo
        Me.Valore = valore
    End Sub

    Private mTesto As String
    Public Property Testo() As String
        Get
            Return Me.mTesto
        End Get
        Set(ByVal value As String)
            Me.mTesto = value
        End Set
    End Property

    Private mValore As String
    Public Property Valore() As String
        Get
            Return Me.mValore
        End Get
        Set(ByVal value As String)
            Me.mValore = value
        End Set
    End Property

    Private mValore2 As String
    Public Property Valore2() As String
        Get
            Return Me.mValore2
        End Get
        Set(ByVal value As String)
            Me.mValore2 = value
        End Set
    End Property

    ''' <summary>
    ''' Without this override the item would show its class name wherever ToString is used for
    ''' display.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Testo
    End Function

End Class
