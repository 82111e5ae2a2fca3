''' <summary>
''' A display text and its value, as listed in the selection list boxes and combo boxes (bound
''' through DisplayMember and ValueMember) and used for lookups.
''' </summary>
Public Class Parameter
    Implements IComparable

    Private ReadOnly _DisplayMember As String
    Private ReadOnly _ValueMember As String

    Public Sub New(ByVal display As String, ByVal value As String)
        _DisplayMember = display
        _ValueMember = value
    End Sub

    Public ReadOnly Property DisplayMember() As String
        Get
            Return _DisplayMember
        End Get
    End Property

    Public ReadOnly Property ValueMember() As String
        Get
            Return _ValueMember
        End Get
    End Property

    ''' <summary>
    ''' Sorts by the display text.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Return String.Compare(_DisplayMember, CType(obj, Parameter).DisplayMember)
    End Function

    Public Overrides Function ToString() As String
        Return _DisplayMember
    End Function
End Class
