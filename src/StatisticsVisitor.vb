Imports DevExpress.XtraRichEdit.API.Native

''' <summary>Counts words: runs of characters other than white space, closed by a paragraph end.</summary>
Public Class StatisticsVisitor
    Inherits DocumentVisitorBase

    Private inWord As Boolean

    Public ReadOnly Property WordCount As Integer

    Public Overrides Sub Visit(text As DocumentText)
        For Each character As Char In text.Text
            If Char.IsWhiteSpace(character) Then
                inWord = False
            ElseIf Not inWord Then
                inWord = True
                _WordCount += 1
            End If
        Next
    End Sub

    Public Overrides Sub Visit(paragraphEnd As DocumentParagraphEnd)
        inWord = False
    End Sub
End Class
