''' <summary>
''' Holds one column name and one filter value as a pair of string properties, with no checks on
''' either. Both can be given to the constructor, set later through add, which overwrites the
''' current pair, or assigned directly.
''' </summary>
Public Class FilterClass
    Private m_columname As String
    Private m_filtervalue As String

    Public Property Columname As String
        Get
            Return m_columname
        End Get
        Set(value As String)
            m_columname = value
        End Set
    End Property

    Public Property FilterValue As String
        Get
            Return m_filtervalue
        End Get
        Set(value As String)
            m_filtervalue = value
        End Set
    End Property

    Public Sub New(ByVal columname As String, ByVal filtervalue As String)

        Me.Columname = columname
        Me.FilterValue = filtervalue

    End Sub
    Public Sub New()

    End Sub

    Public Sub add(ByVal columname As String, ByVal filtervalue As String)

        Me.Columname = columname
        Me.FilterValue = filtervalue

    End Sub
End Class
