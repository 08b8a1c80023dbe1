' Stand-in for DevExpress.XtraSpellChecker: words are checked with WeCantSpell.Hunspell against OpenOffice
' (Hunspell) dictionaries and a custom dictionary file of one word a line.
Imports System.ComponentModel
Imports System.Globalization
Imports WeCantSpell.Hunspell

Namespace DevExpress.XtraSpellChecker
    Public Enum SpellCheckMode
        OnDemand
        AsYouType
    End Enum

    Public MustInherit Class SpellCheckerDictionaryBase
        Public Property DictionaryPath As String
        Public Property Culture As CultureInfo
        Friend MustOverride Function Contains(word As String) As Boolean
    End Class

    Public Class SpellCheckerOpenOfficeDictionary
        Inherits SpellCheckerDictionaryBase
        ''' <summary>
        ''' The dictionary and grammar files are read on the first word checked, since this stub has
        ''' no Load method for reading them first as the DevExpress dictionaries do.
        ''' </summary>
        Friend ReadOnly Words As New Lazy(Of WordList)(Function() WordList.CreateFromFiles(DictionaryPath, GrammarPath))
        Public Property GrammarPath As String

        Friend Overrides Function Contains(word As String) As Boolean
            Return Words.Value.Check(word)
        End Function
    End Class

    Public Class SpellCheckerCustomDictionary
        Inherits SpellCheckerDictionaryBase
        Private words As HashSet(Of String)

        Friend Overrides Function Contains(word As String) As Boolean
            If words Is Nothing Then words = New HashSet(Of String)(File.ReadAllLines(DictionaryPath), StringComparer.CurrentCultureIgnoreCase)
            Return words.Contains(word)
        End Function

        Friend Sub AddWord(word As String)
            Contains(word)
            words.Add(word)
            File.AppendAllText(DictionaryPath, word & Environment.NewLine)
        End Sub
    End Class

    ' Words are checked against the dictionaries of the checker's Culture and those of the invariant culture.
    Public Class SpellChecker
        Inherits Component
        Public ReadOnly Property Dictionaries As New List(Of SpellCheckerDictionaryBase)
        Public Property Culture As CultureInfo
        Public Property SpellCheckMode As SpellCheckMode

        Private ReadOnly Property Active As IEnumerable(Of SpellCheckerDictionaryBase)
            Get
                Return Dictionaries.Where(Function(d) d.Culture.Equals(Culture) OrElse d.Culture.Equals(CultureInfo.InvariantCulture))
            End Get
        End Property

        ' A right-click on a word that no dictionary holds: its suggestions (a choice replaces it), then Add to Dictionary.
        Friend Function Suggestions(editor As RichTextBox, location As Point) As ContextMenuStrip
            Dim text = editor.Text, start = editor.GetCharIndexFromPosition(location), [end] = start
            While start > 0 AndAlso (Char.IsLetter(text(start - 1)) OrElse text(start - 1) = "'"c)
                start -= 1
            End While
            While [end] < text.Length AndAlso (Char.IsLetter(text([end])) OrElse text([end]) = "'"c)
                [end] += 1
            End While
            Dim word = text.Substring(start, [end] - start).Trim("'"c)
            If word = "" OrElse Active.Any(Function(d) d.Contains(word)) Then Return Nothing
            Dim menu As New ContextMenuStrip
            For Each suggestion In Active.OfType(Of SpellCheckerOpenOfficeDictionary).SelectMany(Function(d) d.Words.Value.Suggest(word)).Take(8)
                menu.Items.Add(suggestion, Nothing, Sub()
                                                        editor.Select(text.IndexOf(word, start), word.Length)
                                                        editor.SelectedText = suggestion
                                                    End Sub)
            Next
            menu.Items.Add("-")
            For Each custom In Active.OfType(Of SpellCheckerCustomDictionary)
                menu.Items.Add("Add to Dictionary", Nothing, Sub() custom.AddWord(word))
            Next
            Return menu
        End Function
    End Class
End Namespace
