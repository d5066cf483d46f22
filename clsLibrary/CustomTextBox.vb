''' <summary>入力設定を持つテキストボックス (設定値の保持のみ)</summary>
Public Class CustomTextBox : Inherits TextBox

    ''' <summary>
    ''' Only stores these input settings; nothing in this class reads them to check or format the
    ''' text.
    ''' </summary>
    Public Property FormatOn As Boolean
    Public Property FormatType As String
    Public Property MaxByteLength As Integer
    Public Property PermitChars As Char()
    Public Property PermitCharsOn As Boolean
    Public Property Require As Boolean

End Class
