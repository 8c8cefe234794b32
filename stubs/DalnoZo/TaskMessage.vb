' Replacement for the maker's DalnoZo library, which can't be had: written from its callers.

''' <summary>
''' A modal message over its owner, shown as a Windows Forms MessageBox.
''' </summary>
Public Class TaskMessage

    Public Enum TaskMessageIcon

        [Error] = MessageBoxIcon.Error

    End Enum

    Public Enum TaskMessageButtons

        OK = MessageBoxButtons.OK

    End Enum

    ''' <summary>
    ''' A Caption of Nothing leaves the title blank. The two flags align the text right and read
    ''' it right to left.
    ''' </summary>
    Public Shared Function Show(Owner As IWin32Window, Icon As TaskMessageIcon, Buttons As TaskMessageButtons, Text As String, Caption As String, RightAlign As Boolean, RightToLeftReading As Boolean) As DialogResult
        Dim Options As MessageBoxOptions = 0
        If RightAlign Then Options = Options Or MessageBoxOptions.RightAlign
        If RightToLeftReading Then Options = Options Or MessageBoxOptions.RtlReading
        Return MessageBox.Show(Owner, Text, Caption, CType(Buttons, MessageBoxButtons), CType(Icon, MessageBoxIcon), MessageBoxDefaultButton.Button1, Options)
    End Function

End Class
