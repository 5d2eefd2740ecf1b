' Models a true/false question as a CDataItem holding exactly two choices, and moves it between
' XML, the UItemTrueFalse editor and copies of itself. The constructor creates both choices, and
' the other methods index Choices(0) and Choices(1) directly, so that pair must exist before Open,
' OpenLegacy, Update or GetCopy runs. Save writes an Item element with Choices and QuestionImage
' children for Open to read back, while OpenLegacy reads an older layout that numbers the answer.
' CChoiceCollection stamps each choice's Index when it is added, and errors go to HandleException
' tagged with the module name.
Imports System.Xml
Imports System.Xml.XPath
Imports Jalbebex

Namespace Jalbebex.TalneRix
  Public Class CItemTrueFalse
    Inherits CDataItem


    Private m_strModuleName As String = "CItemTrueFalse"

    ''' <summary>
    ''' The constructor fills this with two choices, and the methods below address them by position
    ''' 0 and 1, never by key.
    ''' </summary>
    Public Choices As CChoiceCollection = New CChoiceCollection

    Public Sub New()
      Try
        Me.Type = "True False"

        Dim intCount As Integer = 0
        For intCount = 0 To 1
          Dim objChoice As New CChoice
          Me.Choices.Add(objChoice)
        Next

        Me.Choices(0).Text = "True"
        Me.Choices(1).Text = "False"
        ' A new item starts with True marked until Open, OpenLegacy or Update changes the flags.
        Me.Choices(0).Selected = True
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub

    Public Overrides Sub Save(ByRef objXMLTextWriter As XmlTextWriter)
      Try
        '######################################################
        '##################### Item ###########################
        '######################################################
        objXMLTextWriter.WriteStartElement("Item")
        ' Open's attribute loop never reads the first attribute, so Type has to stay first here
        ' for Text, Marks and IsActive to be picked up.
        objXMLTextWriter.WriteAttributeString("Type", Me.Type)
        objXMLTextWriter.WriteAttributeString("Text", Me.Text)
        objXMLTextWriter.WriteAttributeString("Marks", Me.Marks)
        objXMLTextWriter.WriteAttributeString("IsActive", Me.IsActive.ToString)

        '######################################################
        '##################### Choices ########################
        '######################################################
        objXMLTextWriter.WriteStartElement("Choices")

        Dim objChoice As CChoice
        For Each objChoice In Me.Choices
          objXMLTextWriter.WriteStartElement("Choice")
          objXMLTextWriter.WriteAttributeString("Text", objChoice.Text)
          ' Open reads Choice attributes by position, the first as Text and the second as
          ' Selected, so this order matters; Selected.ToString writes "True" or "False", which
          ' Boolean.Parse accepts.
          objXMLTextWriter.WriteAttributeString("Selected", objChoice.Selected.ToString)
          objXMLTextWriter.WriteEndElement()
        Next
        objXMLTextWriter.WriteEndElement()

        '######################################################
        '##################### Question Image #################
        '######################################################
        objXMLTextWriter.WriteStartElement("QuestionImage")

        If Not Me.QuestionImage Is Nothing Then
          ImageToXML(Me.QuestionImage, objXMLTextWriter)
        End If

        objXMLTextWriter.WriteEndElement()

        '#####################################################
        objXMLTextWriter.WriteEndElement() 'End Item
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub
    Public Overrides Sub Open(ByVal objIterator As XPathNodeIterator)
      Try
        Dim intCount As Integer = 0
        Dim strName As String = String.Empty


        ' Values are matched by name. The loop moves to the next attribute before each read, so
        ' the attribute reached by MoveToFirstAttribute is never processed itself.
        If objIterator.Current.HasAttributes Then
          Dim objNodeIterator As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
          objNodeIterator.Current.MoveToFirstAttribute()

          Do While objNodeIterator.Current.MoveToNextAttribute
            Select Case objNodeIterator.Current.Name
              Case "Text"
                Me.Text = objNodeIterator.Current.Value
              Case "Marks"
                Me.Marks = objNodeIterator.Current.Value
              Case "IsActive"
                ' Boolean.Parse throws on any text other than true or false in any letter case,
                ' and that ends the whole load in the Catch.
                Me.IsActive = Boolean.Parse(objNodeIterator.Current.Value)
            End Select
          Loop

        End If

        If objIterator.Current.HasChildren Then
          ' Advances the caller's iterator itself and dispatches on each node's name; nodes other
          ' than Choices and QuestionImage are ignored.
          Do While objIterator.MoveNext
            strName = objIterator.Current.Name
            Select Case strName
              Case "Choices"
                Dim objNodeIterator As XPathNodeIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
                ' Choice elements fill Choices by position through intCount. A third element makes
                ' the indexer return Nothing, so setting Text throws and the load stops in the
                ' Catch.
                While objNodeIterator.MoveNext
                  objNodeIterator.Current.MoveToFirstAttribute()
                  Me.Choices(intCount).Text = objNodeIterator.Current.Value
                  objNodeIterator.Current.MoveToNextAttribute()
                  Me.Choices(intCount).Selected = Boolean.Parse(objNodeIterator.Current.Value)
                  ' Moves Current back from the attribute to the Choice element before the
                  ' iterator advances to the next one.
                  objNodeIterator.Current.MoveToParent()
                  intCount += 1
                End While
              Case "QuestionImage"
                Me.QuestionImage = ImageFromXML(objIterator.Current.Value)
            End Select
          Loop
        End If
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub
    ''' <summary>
    ''' Reads an older layout in which the correct answer is given as a 1-based number and each text
    ''' sits in the second attribute of an element.
    ''' </summary>
    Public Overrides Sub OpenLegacy(ByVal objIterator As XPathNodeIterator)
      Try
        Dim intCount As Integer = 0
        Dim intSelectedAnswer As Integer = 0

        ' Requires Current to be on an attribute; the one after it holds the answer number, so "2"
        ' gives intSelectedAnswer 1, the False choice.
        objIterator.Current.MoveToNextAttribute()
        intSelectedAnswer = Integer.Parse(objIterator.Current.Value) - 1
        objIterator.Current.MoveToParent()

        ' Descends into the first child and walks that child's element children: the first gives
        ' the question text, the next two give the texts of Choices(0) and Choices(1).
        objIterator.Current.MoveToFirstChild()
        objIterator = objIterator.Current.SelectChildren(XPathNodeType.Element)
        While objIterator.MoveNext
          objIterator.Current.MoveToFirstAttribute()
          ' Skips the first attribute so the text is taken from the second.
          objIterator.Current.MoveToNextAttribute()
          If intCount = 0 Then
            Me.Text = objIterator.Current.Value
          Else
            ' Subtracting 1 steps past the question element; a fourth element would ask for
            ' Choices(2), get Nothing and throw.
            Me.Choices(intCount - 1).Text = objIterator.Current.Value
          End If

          objIterator.Current.MoveToParent()
          intCount += 1
        End While
        intCount = 0
        ' Both flags are cleared first so that only the legacy answer ends up selected. An answer
        ' number other than 1 or 2 leaves both cleared, because the indexer then returns Nothing
        ' and setting Selected throws.
        Do While intCount <= 1
          Me.Choices(intCount).Selected = False
          intCount += 1
        Loop
        Me.Choices(intSelectedAnswer).Selected = True
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub
    Public Overrides Sub Update(ByVal objUTestItem As UTestItem)
      Try
        ' This narrowing conversion throws InvalidCastException for a UTestItem that is not a
        ' UItemTrueFalse, before any field is changed.
        Dim objUItemTrueFalse As UItemTrueFalse = objUTestItem
        Me.Text = objUItemTrueFalse.txtQuestion.Text
        Me.Marks = objUItemTrueFalse.txtMarks.Text
        ' Choice texts are trimmed, but the question text is kept exactly as typed.
        Me.Choices(0).Text = objUItemTrueFalse.txtChoice1.Text.Trim
        Me.Choices(1).Text = objUItemTrueFalse.txtChoice2.Text.Trim

        ' Each flag mirrors its option button, so the selection follows whichever button is
        ' checked.
        Me.Choices(0).Selected = objUItemTrueFalse.opt1.Checked
        Me.Choices(1).Selected = objUItemTrueFalse.opt2.Checked

        Me.QuestionImage = objUItemTrueFalse.QuestionImage
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub
    ''' <summary>
    ''' Builds a new item, whose constructor already sets Type and creates the two choices, then
    ''' copies Text, Marks, IsActive and each choice's Text and Selected into it. Returns Nothing if
    ''' anything throws.
    ''' </summary>
    Public Overrides Function GetCopy() As CDataItem
      Try
        Dim objCItemTrueFalse As New CItemTrueFalse
        objCItemTrueFalse.Text = Me.Text
        objCItemTrueFalse.Marks = Me.Marks
        objCItemTrueFalse.IsActive = Me.IsActive

        Dim intCount As Integer = 0
        ' The loop runs over this item's count but writes into the new item's choices, so both
        ' must hold the same number, the two made by the constructor.
        For intCount = 0 To Me.Choices.Count - 1
          objCItemTrueFalse.Choices(intCount).Text = Me.Choices(intCount).Text
          objCItemTrueFalse.Choices(intCount).Selected = Me.Choices(intCount).Selected
        Next

        objCItemTrueFalse.QuestionImage = Me.QuestionImage
        Return objCItemTrueFalse
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
        Return Nothing
      End Try
    End Function
    ''' <summary>
    ''' Checks the question, then each choice, and returns True at the first PreSpellCheck call that
    ''' returns True. If none does, or an error is caught, the function reaches its end without a
    ''' Return and yields False.
    ''' </summary>
    Public Overrides Function SpellCheck() As Boolean

      Try
        Dim intCount As Integer = 0
        If PreSpellCheck(Me.Text) Then Return True

        For intCount = 0 To 1
          If PreSpellCheck(Me.Choices(intCount).Text) Then Return True
        Next
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Function

  End Class

  ''' <summary>
  ''' Index and Key are set by CChoiceCollection.Add; the code here never sets them any other way.
  ''' </summary>
  Public Class CChoice
    Private m_strModuleName As String = "CChoice"
    Private _index As Integer = 0
    Private _key As String = String.Empty
    Private _text As String = String.Empty
    Private _selected As Boolean = False

    '####################################################################################
    '############ Property Index() As Integer
    Public Property Index() As Integer
      Get
        Return Me._index
      End Get
      Set(ByVal Value As Integer)
        Me._index = Value
      End Set
    End Property

    '############ Property Key() As String
    Public Property Key() As String
      Get
        Return Me._key
      End Get
      Set(ByVal Value As String)
        Me._key = Value
      End Set
    End Property

    '############ Property Text() As String
    Public Property Text() As String
      Get
        Return Me._text
      End Get
      Set(ByVal Value As String)
        Me._text = Value
      End Set
    End Property

    '############ Property Selected() As Boolean
    Public Property Selected() As Boolean
      Get
        Return Me._selected
      End Get
      Set(ByVal Value As Boolean)
        Me._selected = Value
      End Set
    End Property
  End Class

  Public Class CChoiceCollection
    Inherits System.Collections.CollectionBase
    Private m_strModuleName As String = "CChoiceCollection"

    ''' <summary>
    ''' Index is the list position just after adding, so the constructor's two choices get 0 and 1.
    ''' Removals do not renumber, so a later choice can keep an Index larger than its position.
    ''' </summary>
    Public Sub [Add](ByVal Choice As CChoice)
      Try
        List.Add(Choice)
        Choice.Index = Count - 1
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub

    ''' <summary>
    ''' Works like Add and also records a key for lookup and removal by string. Duplicate keys are
    ''' accepted, and lookups find only the first match.
    ''' </summary>
    Public Sub [Add](ByVal Choice As CChoice, ByVal strKey As String)
      Try
        List.Add(Choice)
        Choice.Key = strKey
        Choice.Index = Count - 1
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub

    Public Sub Remove(ByVal index As Integer)
      ' Check to see if there is a Choice at the supplied index.
      Try
        ' An out-of-range index shows a message box instead of throwing, so the call returns
        ' normally with the list unchanged.
        If index > Count - 1 Or index < 0 Then
          System.Windows.Forms.MessageBox.Show("Index not valid!")
        Else

          List.RemoveAt(index)

        End If
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub

    Public Sub Remove(ByVal strKey As String)
      ' Check to see if there is a Choice at the supplied index.
      Dim objChoice As CChoice

      Try
        ' VB compares a string with Nothing as if it were empty, so a Nothing key and an empty key
        ' both skip the search.
        If strKey <> Nothing Then
          For Each objChoice In Me
            If objChoice.Key = strKey Then
              ' The choice is removed at its current place in the list, not at its stored Index.
              Dim intIndex As Integer = List.IndexOf(objChoice)

              If intIndex > Count - 1 Or intIndex < 0 Then
                System.Windows.Forms.MessageBox.Show("Index not valid!")
              Else

                List.RemoveAt(intIndex)

              End If
              ' Only the first choice with the key is removed, and leaving the loop at once keeps
              ' For Each from advancing over a list that has just changed.
              Exit For
            End If
          Next
        End If
      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As CChoice
      Get
        Try
          ' An index outside the list throws inside the Try, so the getter reports it and returns
          ' Nothing; callers that use the result directly then get a NullReferenceException.
          Return CType(List.Item(index), CChoice)
        Catch ex As Exception
          HandleException(m_strModuleName, ex)
          Return Nothing
        End Try
      End Get
    End Property

    ''' <summary>
    ''' Returns the first choice whose Key matches, or Nothing when none does or the key is Nothing
    ''' or empty.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal strKey As String) As CChoice
      Get
        Dim objChoice As CChoice
        Try
          If strKey <> Nothing Then
            For Each objChoice In Me
              If objChoice.Key = strKey Then
                Return objChoice
              End If
            Next
          End If
          Return Nothing

        Catch ex As Exception
          HandleException(m_strModuleName, ex)
          Return Nothing
        End Try
      End Get
    End Property
  End Class

End Namespace
