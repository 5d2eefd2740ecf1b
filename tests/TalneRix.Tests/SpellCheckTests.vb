Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms
Imports Com.Keyoti.RapidSpell
Imports Jalbebex.TalneRix
Imports Xunit

''' <summary>Spell check: F7 through TestDocument and the item editors, and the rules FSpellCheck rests on.</summary>
Public Class SpellCheckTests

    ''' <summary>The bad words the Check Spelling dialog showed, in order.</summary>
    Private ReadOnly m_shown As New List(Of String)
    ''' <summary>The buttons of the message boxes answered (Mono draws their text).</summary>
    Private ReadOnly m_messages As New List(Of String)

    ''' <summary>
    ''' Answers each bad word the dialog shows with the next action ("Ignore Once", "Ignore All",
    ''' "Add to Dictionary", "Cancel", or "Change:suggestion"), "check the rest" (Yes No) with
    ''' Yes, the save prompt (Yes No Cancel) with No and other messages with OK.
    ''' </summary>
    Private Sub AnswerWith(ByVal ParamArray actions As String())
        Dim objActions As New Queue(Of String)(actions)
        Ui.Answer = Function(objForm As Form) As Boolean
                        Dim dlgSpell As FSpellCheck = TryCast(objForm, FSpellCheck)
                        If dlgSpell Is Nothing Then
                            Dim strButtons As String = Ui.TextOf(objForm).Replace(objForm.Text, "").Trim()
                            m_messages.Add(strButtons)
                            Return Ui.Press(objForm, If(strButtons = "Yes No", "Yes", If(strButtons = "Yes No Cancel", "No", "OK")))
                        End If
                        Do While dlgSpell.DialogResult = DialogResult.None
                            Dim objChecker As RapidSpellChecker = MStartUp.Workspace.SpellChecker
                            m_shown.Add(dlgSpell.txtCheck.Text.Substring(objChecker.currentBadWordStart, objChecker.currentBadWordEnd - objChecker.currentBadWordStart))
                            Dim strAction As String = If(objActions.Count > 0, objActions.Dequeue(), "Cancel")
                            If strAction.StartsWith("Resume:") Then
                                ' What a key press in the text does, then Resume.
                                dlgSpell.txtCheck.Text = strAction.Substring(7)
                                dlgSpell.btnResume.Enabled = True
                                strAction = "Resume"
                            End If
                            If strAction.StartsWith("Change:") Then
                                dlgSpell.lstSuggestions.SelectedItem = strAction.Substring(7)
                                strAction = "Change"
                            End If
                            If Not Ui.Press(dlgSpell, strAction) Then dlgSpell.DialogResult = DialogResult.Cancel
                        Loop
                        Return True
                    End Function
    End Sub

    ''' <summary>The shown editor of the given kind in a test.</summary>
    Private Shared Function Editor(Of T As Control)(ByVal objParent As Control) As T
        For Each objChild As Control In objParent.Controls
            If TypeOf objChild Is T AndAlso Not objChild.IsDisposed Then Return DirectCast(objChild, T)
            Dim objFound As T = Editor(Of T)(objChild)
            If objFound IsNot Nothing Then Return objFound
        Next
        Return Nothing
    End Function

    ''' <summary>One spelling dialog on a text, in a new run as TestDocument.SpellCheck starts one.</summary>
    Private Shared Function CheckInNewRun(ByVal strText As String) As String
        Ui.Run(Sub()
                   MStartUp.Workspace.SpellChecker = New RapidSpellChecker
                   MStartUp.Workspace.ChangeAllList = New CChangeAllCollection
                   Dim blnCanceled As Boolean
                   MUtilities.SpellCheckItem(strText, blnCanceled)
                   Assert.False(blnCanceled)
               End Sub)
        Return strText
    End Function

    <Fact>
    Public Sub F7ChecksTheItemThenWrapsThroughTheTestUntilCancel()
        Dim objWorkspace As FWorkspace = Ui.Workspace()
        Dim objBar As DevComponents.DotNetBar.DotNetBarManager = objWorkspace.DotNetBarManager
        Try
            AnswerWith("Change:gas", "Change:Which", "Change:planet", "Cancel")
            Ui.Run(Sub()
                       objBar.Items("btnNew").RaiseClick()
                       Dim objTest As TestDocument = objWorkspace.TestDocuments(objWorkspace.tabDocuments.SelectedTab.Title)
                       objBar.Items("btnAddNewItem").RaiseClick()
                       Dim objFirst As UItemMultipleChoice = Editor(Of UItemMultipleChoice)(objTest)
                       objFirst.txtQuestion.Text = "Whcih plannet is closest to the sun?"
                       objFirst.txtChoice1.Text = "Mercury"
                       objFirst.txtChoice2.Text = "Venis"
                       objBar.Items("btnAddNewItem").RaiseClick()
                       Editor(Of UItemMultipleChoice)(objTest).txtQuestion.Text = "Name a gass giant."

                       ' F7 on the second item, then the rest of the test from the first item.
                       objBar.Items("btnSpelling").RaiseClick()

                       Assert.Equal("Name a gas giant.", objTest.DataItems.Item(1).Text)
                       Dim objEditor As UItemMultipleChoice = Editor(Of UItemMultipleChoice)(objTest)
                       Assert.Equal("Which planet is closest to the sun?", objEditor.txtQuestion.Text)
                       Assert.Equal("Venis", objEditor.txtChoice2.Text)
                       objBar.Items("btnClose").RaiseClick()
                   End Sub)
            Assert.Equal({"gass", "Whcih", "plannet", "Venis"}, m_shown)
            ' "Check the rest of the test?", then the save prompt of Close: Cancel ended the run
            ' before "The spelling check is complete."
            Assert.Equal({"Yes No", "Yes No Cancel"}, m_messages)
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub EachBadWordIsFoundAfterTheChangesBeforeIt()
        Ui.Workspace()
        Try
            AnswerWith("Change:The", "Change:planet", "Ignore Once", "Change:the")
            Assert.Equal("The planet is teh one, not the other.", CheckInNewRun("Teh plannet is teh one, not teh other."))
            Assert.Equal({"Teh", "plannet", "teh", "teh"}, m_shown)
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub HelpKeepsTheDialogAndResumeChecksTheEditedTextFromItsStart()
        Ui.Workspace()
        Try
            AnswerWith("Help", "Resume:Name the gretest ocean on Eath.", "Change:greatest", "Change:Earth")
            Assert.Equal("Name the greatest ocean on Earth.", CheckInNewRun("Nmae the ocean."))
            Assert.Equal({"Nmae", "Nmae", "gretest", "Eath"}, m_shown)
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub AWordAddedToTheUserDictionaryIsNotShownInTheNextRun()
        Ui.Workspace()
        Dim strUserDictionary As String = MStartUp.Workspace.ApplicationDataFolder & "\user.dict"
        Dim strSaved As String = If(File.Exists(strUserDictionary), File.ReadAllText(strUserDictionary), Nothing)
        Try
            AnswerWith("Add to Dictionary")
            Assert.Equal("The Zorbliq theory", CheckInNewRun("The Zorbliq theory"))
            Assert.Contains("Zorbliq", File.ReadAllLines(strUserDictionary))
            Assert.Equal("A Zorbliq again", CheckInNewRun("A Zorbliq again"))
            Assert.Equal({"Zorbliq"}, m_shown)
        Finally
            Ui.Answer = Nothing
            If strSaved Is Nothing Then File.Delete(strUserDictionary) Else File.WriteAllText(strUserDictionary, strSaved)
        End Try
        Assert.Empty(Ui.Unexpected)
    End Sub

    <Fact>
    Public Sub IgnoreAllHoldsForTheRestOfTheRunOnly()
        Ui.Workspace()
        Try
            AnswerWith("Ignore All")
            Assert.Equal("teh cat and teh dog", CheckInNewRun("teh cat and teh dog"))
            Assert.Equal({"teh"}, m_shown)
            ' Another field in the same run is not stopped at; a new run stops again.
            Assert.False(Ui.Run(Function() MUtilities.PreSpellCheck("on teh mat")))
            Ui.Run(Sub() MStartUp.Workspace.SpellChecker = New RapidSpellChecker)
            Assert.True(Ui.Run(Function() MUtilities.PreSpellCheck("on teh mat")))
        Finally
            Ui.Answer = Nothing
        End Try
        Assert.Empty(Ui.Unexpected)
    End Sub

End Class
