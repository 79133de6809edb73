' Stands in for the small VB6 types of Microsoft.VisualBasic.Compatibility.VB6: FixedLengthString,
' ListBoxItem and MouseButtonConstants.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A VB6 String * n: it starts as n Chr(0) and keeps n characters, cut or padded with spaces.
    ''' </summary>
    Public Class FixedLengthString
        Private ReadOnly MaxChars As Integer
        Private Text As String

        Public Sub New(ByVal MaxChars As Integer)
            Me.MaxChars = MaxChars
            Text = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value() As String
            Get
                Return Text
            End Get
            Set(ByVal NewValue As String)
                Text = Strings.Left(NewValue & Space(MaxChars), MaxChars)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A list item that carries its own ItemData; the list shows its text.
    ''' </summary>
    Public Class ListBoxItem
        Public ItemString As String
        Public ItemData As Integer

        Public Sub New(ByVal ItemString As String, ByVal ItemData As Integer)
            Me.ItemString = ItemString
            Me.ItemData = ItemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function
    End Class

    ''' <summary>
    ''' The VB6 mouse button values (the code tests only the right button).
    ''' </summary>
    Public Enum MouseButtonConstants
        RightButton = 2
    End Enum

End Namespace
