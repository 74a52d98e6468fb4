''' <summary>
''' One field of a line split by SplitDelimitedLine.
''' </summary>
Class MySection

    Private ReadOnly mText As String

    Public Sub New(ByVal Text As String)
        mText = Text
    End Sub

    Public ReadOnly Property Text() As String
        Get
            Return mText
        End Get
    End Property

End Class
