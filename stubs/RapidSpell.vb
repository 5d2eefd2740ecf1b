' Stand-in for Keyoti RapidSpell (Com.Keyoti.RapidSpell, a commercial spell-check library that no
' package registry serves). Only the members the program calls: it checks text against a word-list
' file (one word per line), reports each unknown word with its position, suggests dictionary words
' within two edits, ignores words for the run and keeps added words in a user dictionary file.
' With no dictionary file set it uses the system word list, /usr/share/dict/words.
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
        Private Const DefaultDictionary As String = "/usr/share/dict/words"
        Private Shared ReadOnly s_cache As New Dictionary(Of String, HashSet(Of String))
        Private Shared ReadOnly s_word As New Regex("[\p{L}][\p{L}']*")

        Private m_dictFilePath As String = ""
        Private m_words As HashSet(Of String)
        Private ReadOnly m_ignored As New HashSet(Of String)
        Private m_text As String = ""
        Private m_position As Integer
        Private m_current As BadWord

        Public userDictionary As UserDictionary
        Public currentBadWordStart As Integer
        Public currentBadWordEnd As Integer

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

        ''' <summary>The next unknown word at or after the position, or Nothing when there is none.</summary>
        Public Function NextBadWord() As BadWord
            m_current = Nothing
            Dim objMatch As Match = s_word.Match(m_text, Math.Max(0, Math.Min(m_position, m_text.Length)))
            Do While objMatch.Success
                Dim strWord As String = objMatch.Value.TrimEnd("'"c)
                If Not IsKnown(strWord) Then
                    currentBadWordStart = objMatch.Index
                    currentBadWordEnd = objMatch.Index + strWord.Length
                    m_position = currentBadWordEnd
                    m_current = New BadWord(strWord)
                    Return m_current
                End If
                objMatch = objMatch.NextMatch()
            Loop
            m_position = m_text.Length
            Return Nothing
        End Function

        ''' <summary>Dictionary words within two edits of the current bad word, nearest first.</summary>
        Public Function FindSuggestions() As ArrayList
            If m_current Is Nothing Then Throw New NoCurrentBadWordException
            Dim strWord As String = m_current.GetWord()
            Dim strLower As String = strWord.ToLowerInvariant()
            Dim objFound As New List(Of KeyValuePair(Of Integer, String))
            For Each strCandidate As String In Words()
                If Math.Abs(strCandidate.Length - strLower.Length) <= 2 Then
                    Dim intDistance As Integer = EditDistance(strLower, strCandidate.ToLowerInvariant())
                    If intDistance <= 2 Then objFound.Add(New KeyValuePair(Of Integer, String)(intDistance, strCandidate))
                End If
            Next
            Dim objResult As New ArrayList
            For Each objPair In objFound.OrderBy(Function(p) p.Key).ThenBy(Function(p) p.Value, StringComparer.Ordinal).Take(10)
                Dim strSuggestion As String = objPair.Value
                ' A capitalised word gets capitalised suggestions.
                If Char.IsUpper(strWord(0)) Then strSuggestion = Char.ToUpper(strSuggestion(0)) & strSuggestion.Substring(1)
                If Not objResult.Contains(strSuggestion) Then objResult.Add(strSuggestion)
            Next
            Return objResult
        End Function

        Private Function IsKnown(ByVal strWord As String) As Boolean
            If m_ignored.Contains(strWord) Then Return True
            If userDictionary IsNot Nothing AndAlso userDictionary.Words.Contains(strWord) Then Return True
            Dim objWords As HashSet(Of String) = Words()
            ' A word may start a sentence or be written in capitals.
            Return objWords.Contains(strWord) OrElse objWords.Contains(strWord.ToLowerInvariant()) OrElse
                objWords.Contains(Char.ToUpper(strWord(0)) & strWord.Substring(1).ToLowerInvariant())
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
