' Stand-in for DevExpress.XtraSpellChecker: words are checked with WeCantSpell.Hunspell against OpenOffice
' (Hunspell) dictionaries and a plain word-list custom dictionary.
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
        Public Property Culture As CultureInfo = CultureInfo.InvariantCulture
        Friend MustOverride Function Contains(word As String) As Boolean
        Friend Overridable Function Suggest(word As String) As IEnumerable(Of String)
            Return {}
        End Function
    End Class

    Public Class SpellCheckerOpenOfficeDictionary
        Inherits SpellCheckerDictionaryBase
        Private words As WordList
        Public Property GrammarPath As String

        Private ReadOnly Property Loaded As WordList
            Get
                If words Is Nothing Then words = WordList.CreateFromFiles(DictionaryPath, GrammarPath)
                Return words
            End Get
        End Property

        Friend Overrides Function Contains(word As String) As Boolean
            Return Loaded.Check(word)
        End Function

        Friend Overrides Function Suggest(word As String) As IEnumerable(Of String)
            Return Loaded.Suggest(word)
        End Function
    End Class

    ' One word a line; words added by the user are appended to the file.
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

    Public Class SpellChecker
        Inherits Component
        Public ReadOnly Property Dictionaries As New List(Of SpellCheckerDictionaryBase)
        Public Property Culture As CultureInfo = CultureInfo.CurrentCulture
        Public Property SpellCheckMode As SpellCheckMode

        ' The dictionaries of the checker's culture, and those of the invariant culture, which serve every language.
        Private ReadOnly Property Active As IEnumerable(Of SpellCheckerDictionaryBase)
            Get
                Return Dictionaries.Where(Function(d) d.Culture.Equals(Culture) OrElse d.Culture.Equals(CultureInfo.InvariantCulture))
            End Get
        End Property

        Public Function IsMisspelledWord(word As String) As Boolean
            Return Not Active.Any(Function(d) d.Contains(word))
        End Function

        Public Function GetSuggestions(word As String) As List(Of String)
            Return Active.SelectMany(Function(d) d.Suggest(word)).Distinct().Take(8).ToList()
        End Function

        ' The menu of a right-click on a misspelled word: suggestions, then Add to Dictionary.
        Friend Sub ShowSuggestions(editor As RichTextBox, location As Point)
            Dim text = editor.Text
            Dim start = editor.GetCharIndexFromPosition(location), [end] = start
            While start > 0 AndAlso IsWordChar(text(start - 1))
                start -= 1
            End While
            While [end] < text.Length AndAlso IsWordChar(text([end]))
                [end] += 1
            End While
            Dim word = text.Substring(start, [end] - start).Trim("'"c)
            If word = "" OrElse word.Any(AddressOf Char.IsDigit) OrElse Not IsMisspelledWord(word) Then Return
            Dim menu As New ContextMenuStrip
            For Each suggestion In GetSuggestions(word)
                menu.Items.Add(suggestion, Nothing, Sub()
                                                        editor.Select(text.IndexOf(word, start), word.Length)
                                                        editor.SelectedText = suggestion
                                                    End Sub)
            Next
            If menu.Items.Count = 0 Then menu.Items.Add("(no spelling suggestions)").Enabled = False
            menu.Items.Add(New ToolStripSeparator)
            Dim custom = Active.OfType(Of SpellCheckerCustomDictionary).FirstOrDefault()
            If custom IsNot Nothing Then menu.Items.Add("Add to Dictionary", Nothing, Sub() custom.AddWord(word))
            menu.Show(editor, location)
        End Sub

        Private Shared Function IsWordChar(c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "'"c
        End Function
    End Class
End Namespace
