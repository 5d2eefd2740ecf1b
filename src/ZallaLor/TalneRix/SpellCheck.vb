' A Windows Forms dialog that steps through a text one misspelled word at a time, using the shared
' RapidSpell checker held in Utilities.PreviewSpellChecker, painting each hit red in a rich text
' box and listing suggestions. On load it fills the dictionary list, sets up help, then calls
' CheckString, which re-checks the whole current text from mintStartPosition and either stops on
' the next bad word or closes the form with OK. Each action button paints the current word black,
' moves mintStartPosition past it and calls CheckString again, so that field is what links one
' step to the next. Typing in the box disables those buttons until Resume restarts the scan from
' position zero, and CheckedText mirrors the box so the caller can read the result after the
' dialog closes.
Namespace ZallaLor.TalneRix
Public Class SpellCheck

    Public CheckedText As String
    Public SpellCheckCanceled As Boolean

    Public Sub New(ByVal textToBeChecked As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        txtCheck.Text = textToBeChecked
        ' CheckedText starts as the input, so a dialog closed before any change still returns the
        ' original text.
        CheckedText = textToBeChecked

    End Sub

    ''' <summary>
    ''' The word currently highlighted; the button handlers read its length to rebuild the
    ''' selection, so they rely on CheckString having found one.
    ''' </summary>
    Private objBadWord As Com.Keyoti.RapidSpell.BadWord
    Private mstrNewWord As String
    ''' <summary>
    ''' Character index where the next CheckString scan starts; it is zero on first load, and each
    ''' handler moves it past the word just dealt with.
    ''' </summary>
    Private mintStartPosition As Integer
    Private mblnBlockClickEvent As Boolean ' Used to block the event handlers when the form is initializing

    Private Sub FSpellCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The dictionary list is filled before the first scan, because CheckString may close the
        ' form at once when the text has no bad words.
        SetupSpellChecker()
        SetupHelp()

        'Start the process
        CheckString()
    End Sub

    ''' <summary>
    ''' Lists the .dict files in the Dictionaries folder under the startup path and adds a display
    ''' label for each known file name; other .dict names are skipped, and if the folder cannot be
    ''' read the list stays empty and the saved setting is not shown.
    ''' </summary>
    Public Sub SetupSpellChecker()
        Dim objFileInfoArray As System.IO.FileInfo()
        Dim objFileInfo As System.IO.FileInfo
        Dim strFolderPath As String = Application.StartupPath & "\Dictionaries"
        Dim objDirectory As New System.IO.DirectoryInfo(strFolderPath)
        Try
            objFileInfoArray = objDirectory.GetFiles
        Catch ex As Exception
            Return
        End Try
        For Each objFileInfo In objFileInfoArray
            If objFileInfo.Extension = ".dict" Then
                Select Case objFileInfo.Name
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
        Next objFileInfo
        ' The flag stops cboDictionaries_SelectedIndexChanged from treating this programmatic
        ' selection as a user choice, which would save the setting and close the dialog during
        ' load.
        mblnBlockClickEvent = True
        cboDictionaries.Sorted = True
        ' Selects the item whose label matches the saved dictionary name.
        cboDictionaries.Text = FWorkspace.ApplicationSettings.Dictionary
        mblnBlockClickEvent = False
    End Sub

    ''' <summary>
    ''' Points each direct child control of the form at the same help topic, then gives most
    ''' controls a pop-up help string.
    ''' </summary>
    Private Sub SetupHelp()

        Dim objControl As Control
        'Setup Help
        Me.HelpProvider1.HelpNamespace = Application.StartupPath & FWorkspace.HelpFile
        For Each objControl In Me.Controls
            Me.HelpProvider1.SetHelpNavigator(objControl, HelpNavigator.Topic)
            Me.HelpProvider1.SetHelpKeyword(objControl, "/html/Using the Spell Checker.htm")
        Next
        'Help on Check label
        Me.HelpProvider1.SetHelpString(Me.lblCheck, "Highlights a misspelled word or word with incorrect capitalization. Edit the text in this box to correct it, and then click Change, or click the correct word in the Suggestions box and then click Change.")
        Me.HelpProvider1.SetShowHelp(Me.lblCheck, True)
        'Help on RichTextBox control
        Me.HelpProvider1.SetHelpString(Me.txtCheck, "Highlights a misspelled word or word with incorrect capitalization. Edit the text in this box to correct it, and then click Change, or click the correct word in the Suggestions box and then click Change.")
        Me.HelpProvider1.SetShowHelp(Me.txtCheck, True)
        'Help on Suggestions label
        Me.HelpProvider1.SetHelpString(Me.lblSuggestions, "Lists suggested corrections for the highlighted error above.")
        Me.HelpProvider1.SetShowHelp(Me.lblSuggestions, True)
        'Help on Suggestions list
        Me.HelpProvider1.SetHelpString(Me.lstSuggestions, "Lists suggested corrections for the highlighted error above.")
        Me.HelpProvider1.SetShowHelp(Me.lstSuggestions, True)
        'Help on Ignore Once button
        Me.HelpProvider1.SetHelpString(Me.btnIgnore, "Leaves the highlighted error unchanged and finds the next error.")
        Me.HelpProvider1.SetShowHelp(Me.btnIgnore, True)
        'Help on Ignore All button
        Me.HelpProvider1.SetHelpString(Me.btnIgnoreAll, "Leaves all instances of the highlighted error unchanged throughout the text.")
        Me.HelpProvider1.SetShowHelp(Me.btnIgnoreAll, True)
        'Help on Add to Dictionary button
        Me.HelpProvider1.SetHelpString(Me.btnAdd, "Add the highlighted word to the dictionary.")
        Me.HelpProvider1.SetShowHelp(Me.btnAdd, True)
        'Help on Change button
        Me.HelpProvider1.SetHelpString(Me.btnChange, "Click change to accept the current selection in the Suggestions box, or edit the text in the box and then click Change.")
        Me.HelpProvider1.SetShowHelp(Me.btnChange, True)
        'Help on Resume button
        Me.HelpProvider1.SetHelpString(Me.btnResume, "Click Resume to continue checking the spelling after editing the text.")
        Me.HelpProvider1.SetShowHelp(Me.btnResume, True)
        'Help on Dictionary and Language label
        Me.HelpProvider1.SetHelpString(Me.lblDictionaries, "Select the dictionary you want to use when you check the spelling in documents.")
        Me.HelpProvider1.SetShowHelp(Me.lblDictionaries, True)
        'Dictionary Language combo box
        Me.HelpProvider1.SetHelpString(Me.cboDictionaries, "Select the dictionary you want to use when you check the spelling in documents.")
        Me.HelpProvider1.SetShowHelp(Me.cboDictionaries, True)
        'Help for the Cancel button
        Me.HelpProvider1.SetHelpString(Me.btnCancel, "Closes this dialog box, but does not reverse any changes you have made.")
        Me.HelpProvider1.SetShowHelp(Me.btnCancel, True)

    End Sub

    ''' <summary>
    ''' Re-checks the whole current text on every call, because earlier replacements shift lengths
    ''' and offsets; SetPosition then skips ahead to mintStartPosition, and when no bad word remains
    ''' the dialog closes with OK.
    ''' </summary>
    Private Sub CheckString()
        Dim intIndex As Integer = 0
        Dim alSuggestions As New ArrayList

        mstrNewWord = String.Empty
        Utilities.PreviewSpellChecker.Check(txtCheck.Text)
        Utilities.PreviewSpellChecker.SetPosition(mintStartPosition)
        objBadWord = Utilities.PreviewSpellChecker.NextBadWord()

        'If there are no more bad words to find, exit the sub
        If objBadWord Is Nothing Then

            ProcessChanges()
            Exit Sub
        End If

        'Automatically change words found in the ChangeAll list
        Dim objChangeAllItem As ChangeAllItem
        ' Words listed in ChangeAllList are replaced without asking, then the scan recurses; each
        ' automatic replacement adds one level of recursion.
        For Each objChangeAllItem In Utilities.ChangeAllList
            If objChangeAllItem.BadWord = objBadWord.GetWord Then
                txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordStart
                txtCheck.SelectionLength = objBadWord.GetWord.Length
                txtCheck.SelectionColor = System.Drawing.Color.Black
                txtCheck.SelectedText = objChangeAllItem.NewWord
                ' The next scan starts at the last character of the replacement; for example, a
                ' bad word at 10 replaced by "their" gives 10 + 5 - 1 = 14.
                mintStartPosition = Utilities.PreviewSpellChecker.currentBadWordStart + objChangeAllItem.NewWord.Length - 1
                CheckString()
                Exit Sub
            End If
        Next

        'Highlight the word in red
        txtCheck.Focus()
        ' The selection only marks the range to color, and the next lines collapse it to the
        ' word's end so the word is not left selected.
        txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordStart
        txtCheck.SelectionLength = objBadWord.GetWord.Length
        txtCheck.SelectionColor = System.Drawing.Color.Red

        'Deselect the text
        txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordEnd
        txtCheck.SelectionLength = 0
        txtCheck.Focus()

        Try
            'Get the suggestions for the current bad word
            Try
                alSuggestions.Clear()
                ' If FindSuggestions throws, the handler reports the error and alSuggestions stays
                ' the empty list, so the suggestion box is simply cleared.
                alSuggestions = Utilities.PreviewSpellChecker.FindSuggestions()
            Catch ex As Exception
                ExceptionHandler.HandleException(ex)
            End Try

            'Clear the current suggestions
            Me.lstSuggestions.Items.Clear()
            'Add the new suggestions
            If alSuggestions.Count > 0 Then
                For intIndex = 0 To alSuggestions.Count - 1
                    Me.lstSuggestions.Items.Add(alSuggestions.Item(intIndex))
                Next
            End If
            'Select the first suggestion
            If Me.lstSuggestions.Items.Count > 0 Then
                ' Selecting an item raises SelectedValueChanged, which copies it into mstrNewWord.
                Me.lstSuggestions.SelectedIndex = 0
            End If
        Catch ex As Com.Keyoti.RapidSpell.NoCurrentBadWordException
            ' Only this exception type from the outer block is handled here; any other propagates
            ' to the caller.
            ExceptionHandler.HandleException(ex)
        End Try
        txtCheck.Focus()
    End Sub

    ''' <summary>
    ''' Reached when a scan finds no further bad word; the OK result tells the caller that
    ''' CheckedText is ready.
    ''' </summary>
    Private Sub ProcessChanges()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The word stays in the text, so a later Resume that rescans from zero will flag it again.
    ''' </summary>
    Private Sub btnIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnore.Click
        'Ignore this word
        txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordStart
        txtCheck.SelectionLength = objBadWord.GetWord.Length
        txtCheck.SelectionColor = System.Drawing.Color.Black
        mintStartPosition = Utilities.PreviewSpellChecker.currentBadWordEnd
        'Check for another bad word
        CheckString()
    End Sub

    Private Sub btnIgnoreAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIgnoreAll.Click
        'Ignore this word and all future occurrences of it
        txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordStart
        txtCheck.SelectionLength = objBadWord.GetWord.Length
        txtCheck.SelectionColor = System.Drawing.Color.Black
        ' Registers the word with the checker so later scans in this session skip it.
        Utilities.PreviewSpellChecker.IgnoreAll(objBadWord.GetWord)
        mintStartPosition = Utilities.PreviewSpellChecker.currentBadWordEnd
        'Check for another bad word
        CheckString()
    End Sub

    ''' <summary>
    ''' The replacement is the list box's current text; when nothing is selected the text is left
    ''' unchanged.
    ''' </summary>
    Private Sub btnChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChange.Click
        'Change just this occurrence of the word
        mstrNewWord = Me.lstSuggestions.Text
        'The new word cannot be empty
        If Not mstrNewWord = String.Empty Then
            txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordStart
            txtCheck.SelectionLength = objBadWord.GetWord.Length
            txtCheck.SelectionColor = System.Drawing.Color.Black
            txtCheck.SelectedText = mstrNewWord
        End If
        ' Computed even when nothing was replaced; for example, "the" put in at 10 gives 10 + 3 -
        ' 1 = 12, its last character.
        mintStartPosition = Utilities.PreviewSpellChecker.currentBadWordStart + mstrNewWord.Length - 1
        'Check for another bad word
        CheckString()
    End Sub

    ''' <summary>
    ''' Keeps mstrNewWord matching the selected suggestion.
    ''' </summary>
    Private Sub lstSuggestions_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSuggestions.SelectedValueChanged
        mstrNewWord = lstSuggestions.Text
    End Sub

    ''' <summary>
    ''' Edits already applied to the box stay in CheckedText; only the result code tells the caller
    ''' the check was cancelled.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtCheck_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCheck.TextChanged
        ' Runs for user typing and for replacements made by the handlers alike, so CheckedText
        ' always equals the box.
        CheckedText = txtCheck.Text
    End Sub

    ''' <summary>
    ''' Any key in the box paints all text black while keeping the caret, and switches to Resume
    ''' mode, since the checker's stored offsets may no longer match the edited text.
    ''' </summary>
    Private Sub txtCheck_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCheck.KeyDown
        Dim intSelectionStart As Integer = txtCheck.SelectionStart
        txtCheck.SelectionStart = 0
        txtCheck.SelectionLength = txtCheck.Text.Length
        txtCheck.SelectionColor = System.Drawing.Color.Black
        txtCheck.SelectionLength = 0
        txtCheck.SelectionStart = intSelectionStart

        'Disable other buttons
        btnIgnore.Enabled = False
        btnIgnoreAll.Enabled = False
        btnAdd.Enabled = False
        btnChange.Enabled = False
        btnResume.Enabled = True
    End Sub

    Private Sub cboDictionaries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDictionaries.SelectedIndexChanged
        ' Only a user choice gets past the flag; it saves the setting and closes the dialog, so
        ' the new dictionary is used on a later run.
        If Not mblnBlockClickEvent = True Then
            FWorkspace.ApplicationSettings.Dictionary = cboDictionaries.Text
            Utilities.ShowInfoMessage("The spell checker dialog must be closed for the dictionary change to take effect. You can then begin your spelling check again with the new dictionary.")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Adds the word to the checker's user dictionary, then proceeds as Ignore does: paint it
    ''' black, move past it and rescan.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim strWord As String = objBadWord.GetWord
        Dim blnSuccess As Boolean = Utilities.PreviewSpellChecker.userDictionary.AddWord(strWord)
        txtCheck.SelectionStart = Utilities.PreviewSpellChecker.currentBadWordStart
        txtCheck.SelectionLength = objBadWord.GetWord.Length
        txtCheck.SelectionColor = System.Drawing.Color.Black
        mintStartPosition = Utilities.PreviewSpellChecker.currentBadWordEnd
        CheckString()
    End Sub

    Private Sub btnResume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResume.Click

        'Process the other buttons
        btnIgnore.Enabled = True
        btnIgnoreAll.Enabled = True
        btnAdd.Enabled = True
        btnChange.Enabled = True
        btnResume.Enabled = False

        'Resume the spell checking
        mintStartPosition = 0 'Start rechecking from the beginning
        ' Restarting at zero rechecks text the user may have edited anywhere.
        CheckString()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the same help topic that SetupHelp assigns to the controls.
        Help.ShowHelp(Me, Application.StartupPath & FWorkspace.HelpFile, HelpNavigator.Topic, "/html/Using the Spell Checker.htm")
    End Sub

End Class
End Namespace
