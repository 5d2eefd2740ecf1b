' Stand-in for Keyoti RapidSpell (Com.Keyoti.RapidSpell, a commercial spell-check library that no
' package registry serves). Only the members the program calls: it checks text against a word-list
' file (one word per line), reports each unknown word with its position, suggests dictionary words
' within two edits, ignores words for the run and keeps added words in a user dictionary file.
' Until DictFilePath names a file it uses the system's English word list, /usr/share/dict/words,
' as the library uses its built-in English dictionary; it has no user dictionary until
' SetUserDictionary names one.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Com.Keyoti.RapidSpell

    Public Enum LanguageType
        English
        French
        German
        Spanish
        Italian
        Dutch
        Portuguese
    End Enum

    Public Class BadWord
        Private ReadOnly m_word As String

        Public Sub New(ByVal word As String)
            m_word = word
        End Sub

        Public Function GetWord() As String
            Return m_word
        End Function
    End Class

    Public Class NoCurrentBadWordException
        Inherits Exception

        Public Sub New()
            MyBase.New("There is no current bad word.")
        End Sub
    End Class

    ''' <summary>Words the user added; each one is appended to the file at once.</summary>
    Public Class UserDictionary
        Private ReadOnly m_path As String
        Friend ReadOnly Words As New HashSet(Of String)

        Public Sub New(ByVal path As String)
            m_path = path
            If File.Exists(path) Then
                For Each strLine As String In File.ReadAllLines(path)
                    If strLine.Trim() <> "" Then Words.Add(strLine.Trim())
                Next
            End If
        End Sub

        Public Function AddWord(ByVal word As String) As Boolean
            If Not Words.Add(word) Then Return False
            File.AppendAllText(m_path, word & Environment.NewLine)
            Return True
        End Function
    End Class

    Public Class RapidSpellChecker
        ''' <summary>The built-in English word list, used until DictFilePath names another.</summary>
        Private Const DefaultDictionary As String = "/usr/share/dict/words"
        Private Shared ReadOnly s_cache As New Dictionary(Of String, HashSet(Of String))
        ''' <summary>A word: letters and digits, with apostrophes inside (don't, l'homme).</summary>
        Private Shared ReadOnly s_word As New Regex("[\p{L}\p{M}\p{N}]+(?:['\u2019][\p{L}\p{M}\p{N}]+)*")

        Private m_dictFilePath As String = ""
        Private m_words As HashSet(Of String)
        Private ReadOnly m_ignored As New HashSet(Of String)
        Private m_text As String = ""
        Private m_position As Integer
        Private m_current As BadWord

        Public userDictionary As UserDictionary
        Public currentBadWordStart As Integer
        Public currentBadWordEnd As Integer

        ''' <summary>In French and Italian a word may start with an elided word (l'homme, dell'anno).</summary>
        Public Property LanguageParser As LanguageType

        Public Property DictFilePath() As String
            Get
                Return m_dictFilePath
            End Get
            Set(ByVal value As String)
                m_dictFilePath = value
                m_words = Nothing
            End Set
        End Property

        Public Sub SetUserDictionary(ByVal path As String)
            userDictionary = New UserDictionary(path)
        End Sub

        Public Sub Check(ByVal text As String)
            m_text = If(text, "")
            m_position = 0
            m_current = Nothing
        End Sub

        Public Sub SetPosition(ByVal position As Integer)
            m_position = position
        End Sub

        Public Sub IgnoreAll(ByVal word As String)
            m_ignored.Add(word)
        End Sub

        ''' <summary>
        ''' The first unknown word of the text that starts at or after the position (a word the
        ''' position falls inside is passed over), or Nothing when there is none. Words with
        ''' digits are not checked.
        ''' </summary>
        Public Function NextBadWord() As BadWord
            m_current = Nothing
            For Each objMatch As Match In s_word.Matches(m_text)
                If objMatch.Index >= m_position AndAlso Not objMatch.Value.Any(AddressOf Char.IsDigit) AndAlso Not IsKnown(objMatch.Value) Then
                    currentBadWordStart = objMatch.Index
                    currentBadWordEnd = objMatch.Index + objMatch.Length
                    m_position = currentBadWordEnd
                    m_current = New BadWord(objMatch.Value)
                    Return m_current
                End If
            Next
            m_position = m_text.Length
            Return Nothing
        End Function

        ''' <summary>
        ''' Up to ten dictionary words within two edits of the current bad word (an exchange of
        ''' neighbouring letters is one edit), nearest first; among equals, those with the same
        ''' letters, the same case and no added apostrophe come first, then those that share the
        ''' longer beginning and ending with it.
        ''' </summary>
        Public Function FindSuggestions() As ArrayList
            If m_current Is Nothing Then Throw New NoCurrentBadWordException
            Dim strWord As String = m_current.GetWord().Replace(ChrW(&H2019), "'"c)
            Dim strLower As String = strWord.ToLowerInvariant()
            Dim strLetters As String = New String(strLower.OrderBy(Function(c) c).ToArray())
            Dim objFound As New List(Of Tuple(Of Integer, Integer, Integer, String))
            For Each strCandidate As String In Words()
                If Math.Abs(strCandidate.Length - strLower.Length) <= 2 Then
                    Dim strCandidateLower As String = strCandidate.ToLowerInvariant()
                    Dim intDistance As Integer = EditDistance(strLower, strCandidateLower)
                    If intDistance <= 2 Then
                        Dim intRank As Integer = 0
                        If New String(strCandidateLower.OrderBy(Function(c) c).ToArray()) <> strLetters Then intRank += 4
                        If strCandidate <> strCandidateLower AndAlso strWord = strLower Then intRank += 2
                        If strCandidate.Contains("'") AndAlso Not strWord.Contains("'") Then intRank += 1
                        Dim intShared As Integer = 0
                        Do While intShared < Math.Min(strLower.Length, strCandidateLower.Length) AndAlso strLower(intShared) = strCandidateLower(intShared)
                            intShared += 1
                        Loop
                        Dim intEnd As Integer = 1
                        Do While intEnd <= Math.Min(strLower.Length, strCandidateLower.Length) AndAlso strLower(strLower.Length - intEnd) = strCandidateLower(strCandidateLower.Length - intEnd)
                            intShared += 1
                            intEnd += 1
                        Loop
                        objFound.Add(Tuple.Create(intDistance, intRank, -intShared, strCandidate))
                    End If
                End If
            Next
            Dim objResult As New ArrayList
            For Each objFind In objFound.OrderBy(Function(t) t.Item1).ThenBy(Function(t) t.Item2).ThenBy(Function(t) t.Item3).ThenBy(Function(t) t.Item4, StringComparer.Ordinal)
                Dim strSuggestion As String = objFind.Item4
                ' A word in capitals gets capitals, a capitalised word capitalised suggestions.
                If strWord.Length > 1 AndAlso strWord = strWord.ToUpperInvariant() Then
                    strSuggestion = strSuggestion.ToUpperInvariant()
                ElseIf Char.IsUpper(strWord(0)) Then
                    strSuggestion = Char.ToUpper(strSuggestion(0)) & strSuggestion.Substring(1)
                End If
                If Not objResult.Contains(strSuggestion) Then objResult.Add(strSuggestion)
                If objResult.Count = 10 Then Exit For
            Next
            Return objResult
        End Function

        ''' <summary>
        ''' A word is known when ignored for the run, or in the dictionary or the user dictionary as
        ''' written, or in small letters when it starts with a capital (a sentence start) or is all
        ''' capitals.
        ''' </summary>
        Private Function IsKnown(ByVal strWord As String) As Boolean
            If m_ignored.Contains(strWord) Then Return True
            strWord = strWord.Replace(ChrW(&H2019), "'"c)
            Dim strLower As String = strWord.ToLowerInvariant()
            Dim objForms As New List(Of String) From {strWord}
            If Char.IsUpper(strWord(0)) AndAlso (strWord.Substring(1) = strLower.Substring(1) OrElse strWord = strWord.ToUpperInvariant()) Then
                objForms.Add(strLower)
                objForms.Add(Char.ToUpper(strWord(0)) & strLower.Substring(1))
            End If
            For Each strForm As String In objForms
                If Words().Contains(strForm) OrElse (userDictionary IsNot Nothing AndAlso userDictionary.Words.Contains(strForm)) Then Return True
            Next
            Dim intApostrophe As Integer = strWord.IndexOf("'"c)
            If intApostrophe > 0 AndAlso intApostrophe < strWord.Length - 1 AndAlso (LanguageParser = LanguageType.French OrElse LanguageParser = LanguageType.Italian) Then
                Return IsKnown(strWord.Substring(0, intApostrophe + 1)) AndAlso IsKnown(strWord.Substring(intApostrophe + 1))
            End If
            Return False
        End Function

        Private Function Words() As HashSet(Of String)
            If m_words Is Nothing Then
                Dim strPath As String = If(m_dictFilePath = "", DefaultDictionary, m_dictFilePath)
                SyncLock s_cache
                    If Not s_cache.TryGetValue(strPath, m_words) Then
                        m_words = New HashSet(Of String)
                        If File.Exists(strPath) Then
                            For Each strLine As String In File.ReadLines(strPath)
                                If strLine.Trim() <> "" Then m_words.Add(strLine.Trim())
                            Next
                        End If
                        s_cache(strPath) = m_words
                    End If
                End SyncLock
            End If
            Return m_words
        End Function

        Private Shared Function EditDistance(ByVal a As String, ByVal b As String) As Integer
            Dim d(a.Length, b.Length) As Integer
            For i As Integer = 0 To a.Length : d(i, 0) = i : Next
            For j As Integer = 0 To b.Length : d(0, j) = j : Next
            For i As Integer = 1 To a.Length
                For j As Integer = 1 To b.Length
                    Dim intCost As Integer = If(a(i - 1) = b(j - 1), 0, 1)
                    d(i, j) = Math.Min(Math.Min(d(i - 1, j) + 1, d(i, j - 1) + 1), d(i - 1, j - 1) + intCost)
                    ' An exchange of two neighbouring letters counts as one edit.
                    If i > 1 AndAlso j > 1 AndAlso a(i - 1) = b(j - 2) AndAlso a(i - 2) = b(j - 1) Then d(i, j) = Math.Min(d(i, j), d(i - 2, j - 2) + 1)
                Next
            Next
            Return d(a.Length, b.Length)
        End Function
    End Class

End Namespace
