' Runs an interactive spell-check dialog over one string using the RapidSpell checker held in
' Workspace.SpellChecker. On load it lists recognised .dict files from the startup folder's
' Dictionaries directory and applies the saved dictionary choice. It then scans the text from
' mintStartPosition and highlights the next bad word in red, with suggestions beside it. Each
' Ignore, Ignore All, Add or Change click clears the highlight, moves mintStartPosition to the end
' of the handled word and calls CheckString again; when no bad word remains the form closes with
' DialogResult.OK. CheckedText mirrors the box so the caller can read the result, and
' mblnBlockClickEvent suppresses dictionary reloads while code sets the combo text.
Option Strict On
Option Explicit On

Imports Com.Keyoti.RapidSpell

Namespace Jalbebex.TalneRix
Public Class FSpellCheck

#Region "Class Level Variables"
  ''' <summary>
  ''' Public result field, kept equal to the box text by txtCheck_TextChanged, so it holds the
  ''' edited text whether the dialog ends with OK or Cancel.
  ''' </summary>
  Public CheckedText As String
  Public SpellCheckCanceled As Boolean = False

  ''' <summary>
  ''' Bad word last returned by NextBadWord; every word button reads its text and length, so they
  ''' rely on CheckString having found one.
  ''' </summary>
  Private objBadWord As BadWord
  Private mstrNewWord As String
  ''' <summary>
  ''' Character offset where CheckString starts looking for the next bad word; it starts at 0 and
  ''' Resume resets it to 0.
  ''' </summary>
  Private mintStartPosition As Integer
  Private mblnAutoSpellCheck As Boolean
  ''' <summary>
  ''' True while code writes cboDictionaries.Text, so the SelectedIndexChanged this raises does not
  ''' call LoadDictionary again.
  ''' </summary>
  Private mblnBlockClickEvent As Boolean

#End Region

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' The text goes into both the rich text box and CheckedText, so CheckedText is valid even if the
  ''' user never edits.
  ''' </summary>
  Public Sub New(ByVal strTextToBeChecked As String)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    txtCheck.Text = strTextToBeChecked
    CheckedText = strTextToBeChecked
  End Sub

#End Region

#Region "Form Events"

  ''' <summary>
  ''' Order matters: the combo must be filled and set to the saved dictionary before LoadDictionary
  ''' reads its text, and the dictionary must be loaded before CheckString scans.
  ''' </summary>
  Private Sub FSpellCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetupSpellChecker()
    SetupHelp()
    LoadDictionary(cboDictionaries.Text)
    CheckString()
  End Sub

  Public Sub SetupSpellChecker()
    Try
      Dim strDictionaryPath As String = Application.StartupPath & "\Dictionaries"
      Dim objfile As System.IO.FileInfo
      Dim objDictionaryDirectory As New System.IO.DirectoryInfo(strDictionaryPath)
      Dim objFiles() As System.IO.FileInfo

      ' If the Dictionaries folder cannot be listed, the method returns with an empty combo, and
      ' the later LoadDictionary call matches no case.
      Try
        objFiles = objDictionaryDirectory.GetFiles()
      Catch ex As Exception
        Exit Sub
      End Try

      For Each objfile In objFiles
        ' Only these exact file names become entries, and their display names must match the Case
        ' labels in LoadDictionary.
        If objfile.Extension = ".dict" Then
          Select Case objfile.Name
            Case "us-english.dict"
              cboDictionaries.Items.Add("English (U.S.)")
            Case "uk-english.dict"
              cboDictionaries.Items.Add("English (U.K.)")
            Case "french.dict"
              cboDictionaries.Items.Add("French")
            Case "german.dict"
              cboDictionaries.Items.Add("German")
            Case "spanish.dict"
              cboDictionaries.Items.Add("Spanish")
            Case "dutch.dict"
              cboDictionaries.Items.Add("Dutch")
            Case "italian.dict"
              cboDictionaries.Items.Add("Italian")
            Case "portuguese.dict"
              cboDictionaries.Items.Add("Portuguese")
          End Select
        End If
      Next

      ' The flag is raised around Sorted and Text because both can raise SelectedIndexChanged;
      ' setting Text selects the saved setting's entry if it is listed.
      mblnBlockClickEvent = True
      cboDictionaries.Sorted = True
      cboDictionaries.Text = Workspace.ApplicationSettings.Dictionary
      mblnBlockClickEvent = False

    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Maps a display name to its file under the startup Dictionaries folder. The checker's
  ''' dictionary and parser change only when that file exists; otherwise strDictionaryText keeps the
  ''' saved setting. For example, choosing "German" with german.dict missing leaves the checker as
  ''' it was and snaps the combo back to the previous name.
  ''' </summary>
  Private Sub LoadDictionary(ByVal strDictionary As String)
    Dim strDictionaryText As String
    Dim strDictionaryPath As String

    Try
      ' Returns without change while code is writing the combo text; the combo handler checks the
      ' same flag.
      If mblnBlockClickEvent Then Exit Sub

      strDictionaryPath = String.Empty
      strDictionaryText = Workspace.ApplicationSettings.Dictionary

      Select Case strDictionary
        Case "English (U.S.)"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\us-english.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.English
            strDictionaryText = "English (U.S.)"
          End If
        Case "English (U.K.)"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\uk-english.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.English
            strDictionaryText = "English (U.K.)"
          End If
        Case "French"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\french.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.French
            strDictionaryText = "French"
          End If
        Case "German"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\german.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.German
            strDictionaryText = "German"
          End If
        Case "Spanish"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\spanish.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.Spanish
            strDictionaryText = "Spanish"
          End If
        Case "Italian"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\italian.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.Italian
            strDictionaryText = "Italian"
          End If
        Case "Dutch"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\dutch.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.Dutch
            strDictionaryText = "Dutch"
          End If
        Case "Portuguese"
          strDictionaryPath = Application.StartupPath & "\Dictionaries\portuguese.dict"
          If System.IO.File.Exists(strDictionaryPath) Then
            Workspace.SpellChecker.DictFilePath = strDictionaryPath
            Workspace.SpellChecker.LanguageParser = LanguageType.Portuguese
            strDictionaryText = "Portuguese"
          End If
      End Select

      ' The user dictionary in the application data folder is attached on every call, whichever
      ' language matched, even if none did.
      strDictionaryPath = Workspace.ApplicationDataFolder & "\user.dict"
      Workspace.SpellChecker.SetUserDictionary(strDictionaryPath)
      ' Writing the combo text would raise SelectedIndexChanged again, so the flag is held while
      ' the name is shown and saved as the new setting.
      mblnBlockClickEvent = True
      cboDictionaries.Text = strDictionaryText
      Workspace.ApplicationSettings.Dictionary = strDictionaryText
      mblnBlockClickEvent = False

    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  ''' <summary>
  ''' F1 on each top-level control opens the spell-checker topic in the help file under the startup
  ''' folder; the listed controls also get their own help string with SetShowHelp turned on.
  ''' </summary>
  Private Sub SetupHelp()
    Try
      HelpProvider1.HelpNamespace = Application.StartupPath & Workspace.HelpFile
      For Each ctl As Control In Me.Controls
        HelpProvider1.SetHelpNavigator(ctl, HelpNavigator.Topic)
        HelpProvider1.SetHelpKeyword(ctl, "/html/Using the Spell Checker.htm")
      Next
      HelpProvider1.SetHelpString(lblCheck, "Highlights a misspelled word or word with incorrect capitalization. Edit the text in this box to correct it, and then click Change, or click the correct word in the Suggestions box and then click Change.")
      HelpProvider1.SetShowHelp(lblCheck, True)
      HelpProvider1.SetHelpString(txtCheck, "Highlights a misspelled word or word with incorrect capitalization. Edit the text in this box to correct it, and then click Change, or click the correct word in the Suggestions box and then click Change.")
      HelpProvider1.SetShowHelp(txtCheck, True)
      HelpProvider1.SetHelpString(lblSuggestions, "Lists suggested corrections for the highlighted error above.")
      HelpProvider1.SetShowHelp(lblSuggestions, True)
      HelpProvider1.SetHelpString(lstSuggestions, "Lists suggested corrections for the highlighted error above.")
      HelpProvider1.SetShowHelp(lstSuggestions, True)
      HelpProvider1.SetHelpString(btnIgnore, "Leaves the highlighted error unchanged and finds the next error.")
      HelpProvider1.SetShowHelp(btnIgnore, True)
      HelpProvider1.SetHelpString(btnIgnoreAll, "Leaves all instances of the highlighted error unchanged throughout the text.")
      HelpProvider1.SetShowHelp(btnIgnoreAll, True)
      HelpProvider1.SetHelpString(btnAdd, "Add the highlighted word to the dictionary.")
      HelpProvider1.SetShowHelp(btnAdd, True)
      HelpProvider1.SetHelpString(btnChange, "Click change to accept the current selection in the Suggestions box, or edit the text in the box and then click Change.")
      HelpProvider1.SetShowHelp(btnChange, True)
      HelpProvider1.SetHelpString(btnResume, "Click Resume to continue checking the spelling after editing the text.")
      HelpProvider1.SetShowHelp(btnResume, True)
      HelpProvider1.SetHelpString(lblDictionaries, "Select the dictionary you want to use when you check the spelling in documents.")
      HelpProvider1.SetShowHelp(lblDictionaries, True)
      HelpProvider1.SetHelpString(cboDictionaries, "Select the dictionary you want to use when you check the spelling in documents.")
      HelpProvider1.SetShowHelp(cboDictionaries, True)
      HelpProvider1.SetHelpString(btnCancel, "Closes this dialog box, but does not reverse any changes you have made.")
      HelpProvider1.SetShowHelp(btnCancel, True)
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub
#End Region

#Region "SpellCheckChecking"

  ''' <summary>
  ''' Re-checks the entire current text each time but starts looking for bad words at
  ''' mintStartPosition, so words already handled are not revisited. Ends by closing the form or by
  ''' leaving one word highlighted with its suggestions listed.
  ''' </summary>
  Private Sub CheckString()
    Try
      Dim intCharacterCounter As Integer = 0
      Dim intStartOfBadWord As Integer = 0
      Dim arlSuggestions As ArrayList = New ArrayList
      ' Cleared on each scan; selecting a suggestion sets it again.
      mstrNewWord = String.Empty

      Workspace.SpellChecker.Check(txtCheck.Text)
      Workspace.SpellChecker.SetPosition(mintStartPosition)

      objBadWord = Workspace.SpellChecker.NextBadWord
      If objBadWord Is Nothing Then
        ' No bad word remains from this offset, so checking is finished.
        ProcessChanges()
      Else
        ' A word the user earlier chose to change everywhere is replaced at once, and the scan
        ' recurses from the replacement without waiting for a button.
        For Each objChange As CChangeAll In Workspace.ChangeAllList
          If objChange.BadWord = objBadWord.GetWord() Then
            txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
            txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
            txtCheck.SelectionColor = Color.Black
            txtCheck.SelectedText = objChange.NewWord
            mintStartPosition = CInt(Workspace.SpellChecker.currentBadWordStart + (mstrNewWord.Length() - 1))
            CheckString()
            Exit Sub
          End If
        Next

        ' The word is coloured red by selecting it, then the caret collapses to its end so the
        ' user sees the colour rather than a selection.
        txtCheck.Focus()
        txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
        txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
        txtCheck.SelectionColor = Color.Red
        txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordEnd
        txtCheck.SelectionLength = 0
        txtCheck.Focus()
        Try
          Try
            arlSuggestions.Clear()
            ' If FindSuggestions fails, the error is reported and the list stays empty, so the
            ' suggestions box shows nothing.
            arlSuggestions = Workspace.SpellChecker.FindSuggestions
          Catch ex As Exception
            MExceptionHandler.HandleException(Me.Name, ex)
          End Try
          lstSuggestions.Items.Clear()
          If arlSuggestions.Count > 0 Then
            For intCharacterCounter = 0 To arlSuggestions.Count - 1
              lstSuggestions.Items.Add(arlSuggestions(intCharacterCounter))
            Next
          End If
          If lstSuggestions.Items.Count > 0 Then
            ' Pre-selecting the first suggestion raises SelectedValueChanged, which sets
            ' mstrNewWord, so Change works without a click.
            lstSuggestions.SelectedIndex = 0
          End If
        Catch caught As NoCurrentBadWordException
          MExceptionHandler.HandleException(Me.Name, caught)
        End Try
        txtCheck.Focus()
      End If
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try

  End Sub

  ''' <summary>
  ''' OK tells the caller to take CheckedText.
  ''' </summary>
  Private Sub ProcessChanges()
    Try
      Me.DialogResult = DialogResult.OK
      Me.Close()

    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub
#End Region

#Region "Spell Check Button Events"

  ''' <summary>
  ''' Skips only this occurrence: it recolours the word black and resumes after its end, so the same
  ''' word later in the text is still flagged.
  ''' </summary>
  Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
    Try
      txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
      txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
      txtCheck.SelectionColor = Color.Black
      mintStartPosition = Workspace.SpellChecker.currentBadWordEnd
      CheckString()
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  Private Sub btnIgnoreAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnoreAll.Click
    Try
      txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
      txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
      txtCheck.SelectionColor = Color.Black
      ' The checker is told to ignore this word from now on, so NextBadWord does not return later
      ' occurrences.
      Workspace.SpellChecker.IgnoreAll(objBadWord.GetWord())
      mintStartPosition = Workspace.SpellChecker.currentBadWordEnd
      CheckString()
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
    Try
      ' Reads the current suggestion directly rather than relying on mstrNewWord.
      mstrNewWord = lstSuggestions.Text
      If Not mstrNewWord = String.Empty Then
        txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
        txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
        txtCheck.SelectionColor = Color.Black
        txtCheck.SelectedText = mstrNewWord
      End If
      ' The resume point is the last character of the inserted word: for a bad word at offset 10
      ' replaced by "there" (5 characters), 10 + 5 - 1 = 14.
      mintStartPosition = CInt(Workspace.SpellChecker.currentBadWordStart + (mstrNewWord.Length() - 1))
      CheckString()
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Works like Change but also records the bad/new pair in Workspace.ChangeAllList, which
  ''' CheckString consults to replace later occurrences automatically. The new word comes from
  ''' mstrNewWord as set by the suggestion list.
  ''' </summary>
  Private Sub btnChangeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      If Not mstrNewWord = String.Empty Then
        txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
        txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
        txtCheck.SelectionColor = Color.Black
        txtCheck.SelectedText = mstrNewWord

        Dim objChangeAll As New CChangeAll
        objChangeAll.BadWord = objBadWord.GetWord()
        objChangeAll.NewWord = mstrNewWord
        Workspace.ChangeAllList.Add(objChangeAll)
      End If
      mintStartPosition = CInt(Workspace.SpellChecker.currentBadWordStart + (mstrNewWord.Length() - 1))
      CheckString()
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  Private Sub lstSuggestions_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSuggestions.SelectedValueChanged
    mstrNewWord = lstSuggestions.Text
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

#End Region

#Region "TextBox"

  ''' <summary>
  ''' Keeps the public result in step with every edit, including replacements the buttons make.
  ''' </summary>
  Private Sub txtCheck_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCheck.TextChanged
    CheckedText = txtCheck.Text
  End Sub

  ''' <summary>
  ''' After any keystroke the text may no longer match the offsets from the last check. So all red
  ''' colouring is removed, the caret is put back, and the word buttons stay disabled until Resume
  ''' rescans.
  ''' </summary>
  Private Sub txtCheck_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCheck.KeyDown
    Try
      Dim intStartSelection As Integer = txtCheck.SelectionStart
      txtCheck.SelectionStart = 0
      txtCheck.SelectionLength = txtCheck.Text.Length()
      txtCheck.SelectionColor = Color.Black
      txtCheck.SelectionLength = 0
      txtCheck.SelectionStart = intStartSelection
      btnIgnore.Enabled = False
      btnIgnoreAll.Enabled = False
      btnAdd.Enabled = False
      btnChange.Enabled = False
      btnResume.Enabled = True
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub
#End Region

#Region "Dictionary"

  ''' <summary>
  ''' Ignored while code is setting the combo text.
  ''' </summary>
  Private Sub cboDictionaries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDictionaries.SelectedIndexChanged
    If Not mblnBlockClickEvent Then LoadDictionary(cboDictionaries.Text)
  End Sub

  ''' <summary>
  ''' Adds the word to the user dictionary attached in LoadDictionary, then moves past it as Ignore
  ''' does.
  ''' </summary>
  Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Try
      Dim blnResult As Boolean
      Dim strWord As String = objBadWord.GetWord()
      blnResult = Workspace.SpellChecker.userDictionary.AddWord(strWord)
      txtCheck.SelectionStart = Workspace.SpellChecker.currentBadWordStart
      txtCheck.SelectionLength = (objBadWord.GetWord()).Length()
      txtCheck.SelectionColor = Color.Black
      mintStartPosition = Workspace.SpellChecker.currentBadWordEnd
      CheckString()
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

  ''' <summary>
  ''' After manual edits the old offsets no longer apply, so the scan restarts from offset 0 of the
  ''' edited text.
  ''' </summary>
  Private Sub btnResume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResume.Click
    Try
      btnIgnore.Enabled = True
      btnIgnoreAll.Enabled = True
      btnAdd.Enabled = True
      btnChange.Enabled = True
      btnResume.Enabled = False
      mintStartPosition = 0
      CheckString()
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub

#End Region

  ''' <summary>
  ''' Opens the same help topic that F1 uses on the form's controls.
  ''' </summary>
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Try
      Help.ShowHelp(Me, Application.StartupPath & Workspace.HelpFile, HelpNavigator.Topic, "/html/Using the Spell Checker.htm")
    Catch ex As Exception
      MExceptionHandler.HandleException(Me.Name, ex)
    End Try
  End Sub
End Class
End Namespace
