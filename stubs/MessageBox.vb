' Stand-in for the maker's MessageBox library: a small modal message dialog. Answer lets a test
' give the reply instead of showing the dialog.
Namespace MessageBox

    Public Class Msgbox
        Public Enum e_Style
            OK = 0
            OKOnly = 0
            Information = 1
            Critical = 2
            YesNo = 3
        End Enum

        Public Enum e_Graphic
            None = 0
            Critical = 1
            Err = 1
            Warning = 2
            Information = 3
            Syntax = 4
        End Enum

        ''' <summary>When set, ShowDialog returns this function's reply to the text and shows nothing.</summary>
        Public Shared Answer As Func(Of String, Integer)

        ''' <summary>Shows Text and returns 2 for OK or Yes, 1 for No.</summary>
        Public Shared Function ShowDialog(Text As String, Style As e_Style, Graphic As e_Graphic, Optional Title As String = "") As Integer
            If Answer IsNot Nothing Then Return Answer(Text)
            Using f As New Form With {.Text = If(Title = "", Graphic.ToString, Title), .FormBorderStyle = FormBorderStyle.FixedDialog,
                                      .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(420, 150), .MinimizeBox = False, .MaximizeBox = False}
                f.Controls.Add(New Label With {.Text = Text, .Location = New Point(12, 12), .Size = New Size(396, 90)})
                Dim Ok As New Button With {.Text = If(Style = e_Style.YesNo, "Yes", "OK"), .DialogResult = DialogResult.OK, .Location = New Point(240, 110)}
                f.Controls.Add(Ok)
                f.AcceptButton = Ok
                If Style = e_Style.YesNo Then
                    Dim No As New Button With {.Text = "No", .DialogResult = DialogResult.No, .Location = New Point(330, 110)}
                    f.Controls.Add(No)
                    f.CancelButton = No
                End If
                Return If(f.ShowDialog() = DialogResult.OK, 2, 1)
            End Using
        End Function
    End Class

End Namespace
