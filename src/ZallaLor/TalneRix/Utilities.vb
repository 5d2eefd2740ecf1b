#Region " Imports "
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports Com.Keyoti.RapidSpell
Imports PrintAdjust
Imports System.Xml
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.InteropServices
#End Region


Namespace ZallaLor.TalneRix
Module Utilities


    ''' <summary>
    ''' The MsgBox used in this application should reflect the Right To Left setting. In VB6 
    ''' you could set the RightToLeft property of the application. In .NET you would set the RightToLeft 
    ''' property of each form or globally by editing the .manifest file which is fairly complicated. 
    ''' After finding a complicated way to do this, I found a way using MessageBox. I do not have much experience 
    ''' with this happily I am using APIs in my app so I can control the appearance of my MessageBox directly. 
    ''' So I created the following function to set the MessageBox options and those options are then supplied to
    ''' the MessageBox.Show signature.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>RightAlign specifies that the text is right-aligned. All other text is displayed normally.</remarks>
    Public Function GetMessageBoxOptions() As MessageBoxOptions

        Dim options As MessageBoxOptions
        If Globalization.CultureInfo.CurrentUICulture.TextInfo.IsRightToLeft Then
            ' RightAlign specifies that the text is Right-aligned. All other text is displayed normally.
            options = MessageBoxOptions.RightAlign Or MessageBoxOptions.RtlReading
        End If
        Return options

    End Function


#Region " Declarations "


    ' used to store a Timer instance
    Dim m_objTimer As Timers.Timer

    ' used in Timer's event
    Dim m_TimeElapsed As Boolean

    ''' <summary>
    ''' Used in the encryption routine. Do not change
    ''' </summary>
    ''' <remarks></remarks>
    Private mRC2Key() As Byte = {0, 0, 0, 0, 0, 0, 0, 0}

    ''' <summary>
    ''' Used in the encryption routine. Do not change
    ''' </summary>
    ''' <remarks></remarks>
    Private mRC2IV() As Byte = {0, 0, 0, 0, 0, 0, 0, 0}
    ''' <summary>
    ''' Holds the SpellCheck Dictionary file path
    ''' </summary>
    ''' <remarks></remarks>
    Private m_spellingDictionaryFilePath As String = String.Empty

    ''' <summary>
    ''' Holds the SpellCheck Dictionary language parser
    ''' </summary>
    ''' <remarks></remarks>
    Private m_spellingLanguageParser As LanguageType

    ''' <summary>
    ''' Holds the user dictionary file path
    ''' </summary>
    ''' <remarks></remarks>
    Private m_spellingUserDictionaryFilePath As String = String.Empty

    ' used to spell check a content
    Public PreviewSpellChecker As RapidSpellChecker

    ''' <summary>
    ''' Stores the change all list (a collection type object)
    ''' </summary>
    ''' <remarks></remarks>
    Public ChangeAllList As ChangeAllCollection
#End Region


#Region " Method Pause "


    ''' <summary>
    ''' Allows you to pause your application for the given time
    ''' </summary>
    ''' <param name="interval">In milliseconds</param>
    ''' <remarks>Will not parse subsequent events, use PauseForEvents instead</remarks>
    Friend Sub Pause(ByVal interval As Integer)

        ' create a new Timer instance
        m_objTimer = New Timers.Timer
        m_objTimer.AutoReset = True

        ' associate the Timer's Elapsed event with 
        ' one of it's local event
        AddHandler m_objTimer.Elapsed, AddressOf OnTimedEvent

        ' set the interval
        m_objTimer.Interval = interval

        ' start the Timer
        m_objTimer.Enabled = True

        m_TimeElapsed = False
        Do
            ' do nothing
        Loop While Not m_TimeElapsed

        m_objTimer.Enabled = False
        m_objTimer.Close()
        m_objTimer.Dispose()

    End Sub

    ''' <summary>
    ''' Allows you to pause your application for the given time
    ''' </summary>
    ''' <param name="interval">In milliseconds</param>
    ''' <remarks>Allows parsing of subsequent events</remarks>
    Friend Sub PauseForEvents(ByVal interval As Integer)

        ' create a new Timer instance
        m_objTimer = New Timers.Timer
        m_objTimer.AutoReset = False

        ' associate the Timer's Elapsed event with 
        ' one of it's local event
        AddHandler m_objTimer.Elapsed, AddressOf OnTimedEvent

        ' set the interval
        m_objTimer.Interval = interval

        ' start the Timer
        m_objTimer.Enabled = True

        m_TimeElapsed = False
        Do While Not m_TimeElapsed
            System.Windows.Forms.Application.DoEvents()
        Loop

        m_objTimer.Enabled = False
        m_objTimer.Close()
        m_objTimer.Dispose()

    End Sub
#End Region


#Region " Timer Event Handlers "


    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)

        'Just mark the flag so the main code
        'can continue execution.
        m_TimeElapsed = True

    End Sub
#End Region


#Region " Method MessageBox "


    Public Sub ShowErrorMessage(ByVal message As String)
        Try
            MessageBox.Show(message, _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error, _
                            MessageBoxDefaultButton.Button1, _
                            GetMessageBoxOptions())

        Catch ex As ComponentModel.InvalidEnumArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As ArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As InvalidOperationException
            ExceptionHandler.HandleException(ex)
        End Try
    End Sub

    Public Sub ShowWarningMessage(ByVal message As String)
        Try
            MessageBox.Show(message, _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1, _
                            GetMessageBoxOptions())

        Catch ex As ComponentModel.InvalidEnumArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As ArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As InvalidOperationException
            ExceptionHandler.HandleException(ex)
        End Try
    End Sub

    Public Sub ShowInfoMessage(ByVal message As String)
        Try
            MessageBox.Show(message, _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1, _
                            GetMessageBoxOptions)

        Catch ex As ComponentModel.InvalidEnumArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As ArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As InvalidOperationException
            ExceptionHandler.HandleException(ex)
        End Try
    End Sub

    Public Function ShowInfoMessageYesNo(ByVal message As String) As DialogResult
        Try
            Return MessageBox.Show(message, _
                            Application.ProductName, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1, _
                            GetMessageBoxOptions)

        Catch ex As ComponentModel.InvalidEnumArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As ArgumentException
            ExceptionHandler.HandleException(ex)
        Catch ex As InvalidOperationException
            ExceptionHandler.HandleException(ex)
        End Try
    End Function
#End Region


#Region " Strip Returns "


    ''' <summary>
    ''' Since VB.NET has the line feed as part of the carriage return
    ''' we are only looking for carriage returns to strip out to spaces
    ''' but we will watch for both line feeds and carriage returns just
    ''' to be careful
    ''' </summary>
    ''' <param name="str">The string to have the returns stripped from</param>
    ''' <returns>A new string without the returns</returns>
    ''' <remarks></remarks>
    Public Function StripReturns( _
    ByVal str As String) As String

        Dim objSB As String
        Dim intPos As Integer
        Dim strPeek As String

        Try
            objSB = String.Empty
            strPeek = String.Empty
            intPos = 0
            For intPos = 0 To str.Length - 1
                strPeek = str.Substring(intPos, 1)
                If strPeek <> Chr(13) And _
                strPeek <> Chr(10) Then
                    objSB += strPeek
                Else
                    objSB += " "
                End If
            Next

            Return objSB
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
#End Region


#Region " Type Conversions and Comparisons "


#Region " Fonts "


#Region " Get System Fonts "


    ''' <summary>
    ''' Returns an interface font from what is specified in the Defaults table at the given size.
    ''' If the interface font is not found, then the resulting sans serif font is systematically
    ''' determined and if it cannot be determined then the sans serif generic font is returned. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Can error out when deadlocks or some other unrecoverable error occurs.</remarks>
    Public Function GetDefaultInterfaceFont(ByVal size As Single) As Font

        Try
            Utilities.CatchFontError()
            Try
                Return New Font(FWorkspace.ApplicationSettings.DefaultInterfaceFont, _
                            size)

            Catch fontException As Exception
                Return Utilities.GetGenericFont(size)
            End Try

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns an worksheet font from what is specified in the Defaults table at the given size.
    ''' If the worksheet font is not found, then the resulting sans serif font is systematically
    ''' determined and if it cannot be determined then the sans serif generic font is returned.   
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Can error out when deadlocks or some other unrecoverable error occurs.</remarks>
    Public Function GetDefaultWorksheetFont(ByVal size As Single) As Font

        Try
            Utilities.CatchFontError()
            Try
                Return New Font(FWorkspace.ApplicationSettings.DefaultWorksheetFont, _
                            size)

            Catch fontException As Exception
                Return Utilities.GetGenericFont(size)
            End Try

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the worksheet font from what is specified in the Defaults table at the given size
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Can error out when deadlocks or some other unrecoverable error occurs.</remarks>
    Public Function GetDefaultWorksheetFontString(ByVal size As Single) As String

        Try

            Return FWorkspace.ApplicationSettings.DefaultWorksheetFont + "|" + size.ToString

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


#End Region


    ''' <summary>
    ''' Returns true if the given fontName is found in the System.Drawing.FontFamily.Families
    ''' collection
    ''' </summary>
    ''' <param name="strFontName">The name of the font to be checked for existence</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FontNameExists(ByVal strFontName As String) As Boolean

        Dim objFontFamily As System.Drawing.FontFamily
        For Each objFontFamily In System.Drawing.FontFamily.Families
            If objFontFamily.Name = strFontName Then
                Return True
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns a font based on name and size of a font. If the font does
    ''' not exist in either parameter we will return a sans serif font with
    ''' bold style and set to some reasonable size. 
    ''' </summary>
    ''' <param name="name">The name of the font</param>
    ''' <param name="size">The size of the font</param>
    ''' <returns></returns>
    ''' <remarks>We will always substitute a bold style sans serif font
    ''' if the one requested is not found</remarks>
    Public Function GetSafeFont(ByVal name As String, ByVal size As Single, ByVal style As FontStyle) As Font

        Try
            Utilities.CatchFontError()
            If FontNameExists(name) AndAlso IsFontFullStyle(name) Then
                Return New Font(name, size, style)
            Else
                Return New Font(FWorkspace.ApplicationSettings.DefaultInterfaceFont, size, style)
            End If

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Throws an exception if the general.registry file modified in 2004 tries to deserialize
    ''' a font that no longer exists because it is no longer installed in the system. This 
    ''' allows that exception to be caught before the General event in Workspace tries to 
    ''' deserialize the Font and causes a runtime error. This routine is invoked before the
    ''' try and catch where the font is required in the Workspace GeneralClass
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CatchFontError()

        Try
            Dim objFont As New Font("Arial", 9, FontStyle.Bold)
        Catch ex As Exception
            'do nothing but allow it to be caught by next routine
        End Try

    End Sub

#Region " Using Full Registry Style (with Family Name first) "


    ''' <summary>
    ''' Returns a string for the given font as displayed in the Fonts section of the Control Panel
    ''' </summary>
    ''' <param name="objFont"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetShortStringFromFont(ByVal objFont As Font) As String

        Try

            Dim strFont As String
            strFont = objFont.Name.ToString
            strFont += "|" & objFont.Size.ToString
            If objFont.Bold Then
                strFont += "|Bold"
            End If
            If objFont.Italic Then
                strFont += "|Italic"
            End If

            Return strFont

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns a valid font string from a full font string 
    ''' </summary>
    ''' <param name="strFont"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetShortFontString(ByVal strFont As String) As String

        Try

            Dim strValues() As String = strFont.Split("|")
            If strValues.Length > 5 Then
                Dim strNewFont As String = String.Empty
                strNewFont += strValues(0) & "|"
                strNewFont += strValues(1) & "|"
                If strValues(3) = "True" Then
                    strNewFont += "Bold|"
                End If
                If strValues(4) = "True" Then
                    strNewFont += "Italic|"
                End If

                Return strNewFont
            Else
                Return strFont
            End If

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns a Font based on a string specifying family (name), size and style.
    ''' </summary>
    ''' <param name="strFont"></param>
    ''' <returns></returns>
    ''' <remarks>This is no longer used making it obsolete as of 12/13/05</remarks>
    Public Function GetFontFromShortString(ByVal strFont As String) As Font

        Try
            Dim strLongFont As String = String.Empty
            Dim sngSize As Single = 0.0
            Dim intNumParms As Byte = 1                  'minimally there will be family (name) and size
            Dim blnFamilyNameExists As Boolean
            Dim blnNormalExists As Boolean
            Dim blnBoldExists As Boolean
            Dim blnItalicExists As Boolean
            Dim blnBoldItalicExists As Boolean
            Dim objStyle As FontStyle
            Dim objFont As Font
            Dim objFontFamily As FontFamily

            'set drawing.Font.GraphicsUnit variableType to Point for later
            Dim objGraphicsUnit As GraphicsUnit


            'begin by getting some settings
            CatchFontError()
            'in 2005 we will break apart the strFont string into its 
            'Family, Size and Style without any double inclusion of
            'the Family in the Style part of the string
            Dim strValues() As String = strFont.Split("|")
            strLongFont = strValues(0)

            'even though we are loading what should be only a valid
            'font we will substitute a Generic sans serif font
            'should one not be found during this conversion routine
            If strLongFont = String.Empty Then
                strLongFont = FontFamily.GenericSansSerif.Name
            End If

            'get the size, but there might be a bit of a problem with
            'locales since only English typically uses decimal points
            'to represent decimal fractions
            sngSize = Utilities.GetLocalSingle(strValues(1))

            If sngSize < 3.0 Then
                sngSize = 9.0
            End If

            'now we have to get the style to use to create our font
            'start by checking to see what types of styles we have
            For Each objFontFamily In System.Drawing.FontFamily.Families
                If objFontFamily.Name = strLongFont Then
                    If objFontFamily.IsStyleAvailable(FontStyle.Regular) Then
                        blnNormalExists = True
                    End If
                    If objFontFamily.IsStyleAvailable(FontStyle.Bold) Then
                        blnBoldExists = True
                    End If
                    If objFontFamily.IsStyleAvailable(FontStyle.Italic) Then
                        blnItalicExists = True
                    End If
                    If objFontFamily.IsStyleAvailable(FontStyle.Bold Or FontStyle.Italic) Then
                        blnBoldItalicExists = True
                    End If

                    Exit For

                End If
            Next

            Dim strStyle As String = String.Empty
            If strValues.Length > 2 Then
                If strValues(2) = "Bold" Or strValues(2) = "Italic" Then
                    strStyle = strValues(2)
                End If
            End If
            If strValues.Length > 3 Then
                If strValues(3) = "Bold" Or strValues(3) = "Italic" Then
                    strStyle += strValues(3)
                End If
            End If

            If strStyle = String.Empty Then
                strStyle = "Regular"
            End If
            Select Case strStyle.ToLower
                Case "bold"
                    If blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnItalicExists Then
                        objStyle = FontStyle.Italic
                    ElseIf blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    End If

                Case "italic"
                    If blnItalicExists Then
                        objStyle = FontStyle.Italic
                    ElseIf blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    End If

                Case "bolditalic"
                    If blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    ElseIf blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnItalicExists Then
                        objStyle = FontStyle.Italic
                    End If

                Case "regular"
                    If blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnItalicExists Then
                        objStyle = FontStyle.Italic
                    ElseIf blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    End If

            End Select

            CatchFontError()
            Try
                objFont = New Font(strLongFont, sngSize, objStyle, GraphicsUnit.Point)
                Return objFont

            Catch ex As Exception
                objFont = Utilities.GetGenericFont(12)
                Return objFont

            End Try

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns a boolean reflecting whether a font string from the Registry General
    ''' and User Interface Registry Values is a valid font string
    ''' (as it may know of a specific style and that style does not exist in the 
    ''' Control Panel of the current system.) 
    ''' </summary>
    ''' <param name="strFont"></param>
    ''' <returns></returns>
    ''' <remarks>This version of IsValidFont is for the 2005 long style font string.  
    ''' The short form is used above.</remarks>
    Public Function IsValidFont(ByVal strFont As String) As Boolean

        Try
            Dim blnIsValidFont As Boolean
            Dim strLongFont As String = String.Empty
            Dim sngSize As Single = 0.0
            Dim intNumParms As Byte = 1                  'minimally there will be family (name) and size
            Dim blnFamilyNameExists As Boolean
            Dim blnNormalExists As Boolean
            Dim blnBoldExists As Boolean
            Dim blnItalicExists As Boolean
            Dim blnBoldItalicExists As Boolean
            Dim objStyle As FontStyle
            Dim objFont As Font
            Dim objFontFamily As FontFamily
            Dim objUnit As GraphicsUnit

            'begin by getting some settings
            CatchFontError()
            'in 2005 we will break apart the strFont string into its 
            'Family, Size and Style without any double inclusion of
            'the Family in the Style part of the string
            Dim strValues() As String = strFont.Split("|")
            strLongFont = strValues(0)

            'get the size, but it might be System.Single which uses "," in some locales(Spanish) 
            'to represent the decimal (United States English, Canada French and probably 
            'many European countries use the "." to represent the decimal) So we have to 
            'use a subroutine GetLocalSingle to handle the "," or "." 
            If IsValidSingleString(strValues(1)) Then
                sngSize = Utilities.GetLocalSingle(strValues(1))

                If sngSize < 3.0 Then
                    sngSize = 9.0
                End If
            End If

            'start by checking to see if the font family is available
            'on this system, if not then there is no reason to check style
            'availability. 
            blnFamilyNameExists = False
            For Each objFontFamily In System.Drawing.FontFamily.Families
                If objFontFamily.Name = strLongFont Then
                    blnFamilyNameExists = True
                End If
            Next

            If Not blnFamilyNameExists Then
                Return False
            End If


            'now, start by checking to see what types of styles we have
            For Each objFontFamily In System.Drawing.FontFamily.Families
                If objFontFamily.Name = strLongFont Then
                    If objFontFamily.IsStyleAvailable(FontStyle.Regular) Then
                        blnNormalExists = True
                    End If
                    If objFontFamily.IsStyleAvailable(FontStyle.Bold) Then
                        blnBoldExists = True
                    End If
                    If objFontFamily.IsStyleAvailable(FontStyle.Italic) Then
                        blnItalicExists = True
                    End If
                    If objFontFamily.IsStyleAvailable(FontStyle.Bold Or FontStyle.Italic) Then
                        blnBoldItalicExists = True
                    End If

                    Exit For

                End If
            Next

            Dim strStyle As String = String.Empty
            If strValues.Length > 2 Then
                If strValues(2) = "Bold" Or strValues(2) = "Italic" Then
                    strStyle = strValues(2)
                End If
            End If
            If strValues.Length > 3 Then
                If strValues(3) = "Bold" Or strValues(3) = "Italic" Then
                    strStyle += strValues(3)
                End If
            End If

            If strStyle = String.Empty Then
                strStyle = "Regular"
            End If
            Select Case strStyle
                Case "Bold"
                    If blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnItalicExists Then
                        objStyle = FontStyle.Italic
                    ElseIf blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    End If

                Case "Italic"
                    If blnItalicExists Then
                        objStyle = FontStyle.Italic
                    ElseIf blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    End If

                Case "BoldItalic"
                    If blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    ElseIf blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnItalicExists Then
                        objStyle = FontStyle.Italic
                    End If

                Case "Regular"
                    If blnNormalExists Then
                        objStyle = FontStyle.Regular
                    ElseIf blnBoldExists Then
                        objStyle = FontStyle.Bold
                    ElseIf blnItalicExists Then
                        objStyle = FontStyle.Italic
                    ElseIf blnBoldItalicExists Then
                        objStyle = FontStyle.Bold + FontStyle.Italic
                    End If

            End Select

            CatchFontError()
            Try
                objFont = New Font(strLongFont, sngSize, objStyle, objUnit, intNumParms, blnIsValidFont)
                Return True
            Catch ex As Exception
                Return False
            End Try

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region


#Region " Font Style Methods "


    ''' <summary>
    ''' The jobs of this routine is two fold. First it will try to get a Arial
    ''' font. It is doing this to try to keep the default sans serif font for 
    ''' everybody as Arial as that helps with our consistent printing fiasco. 
    ''' If, however, Arial is not available with all 4 styles on this machine
    ''' then this routine will try to get system standard sans serif font but 
    ''' only of that font also supports Regular, Bold, Italic and Bold Italic 
    ''' font styles. If that is not possible then the routine will look at 
    ''' every font on the system if it is not able to find a day serif font 
    ''' with at least those levels of support. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFullStyleSansSerifFont() As String

        Try
            Dim objFontFamily As FontFamily
            Dim strFontName As String = String.Empty

            'This time we will give 3 chances in trying to find a Sans Serif font
            'and supports the 4 font styles. Ideally, we will try to use Arial, 
            'Verdana and Tahoma. So first we will attempt to get Arial...
            strFontName = "Arial"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If


            '... then we will attempt to get Verdana...
            strFontName = "Verdana"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If


            '... then finally we will attempt to get Tahoma. 
            strFontName = "Tahoma"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            '... then finally we will attempt to get Lucida Sans. 
            strFontName = "Lucida Sans"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            '... then finally we will attempt to get Futura. 
            strFontName = "Futura"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            '... then finally we will attempt to get Trebuchet MS. 
            strFontName = "Trebuchet MS"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            '... and finally we will attempt to use Microsoft Sans Serif font. 
            strFontName = "Microsoft Sans Serif"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            ' if we got this far we failed to get a the needed Sans Serif fonts so...
            ' We will show a message to the user...
            MessageBox.Show(My.Resources.stringNoSansSerifFontFound, _
                            My.Application.Info.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1, _
                            GetMessageBoxOptions())

            ' ... then check for any sans serif font available to system that 
            ' supports all font styles...
            For Each objFontFamily In System.Drawing.FontFamily.Families
                If IsFontFullStyle(objFontFamily.Name) Then
                    Return objFontFamily.Name
                End If
            Next

            ' ... finally, if we didn't find one we return nothing
            Return Nothing

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' The jobs of this routine is two fold. First it will try to get a Arial
    ''' font. It is doing this to try to keep the default sans serif font for 
    ''' everybody as Arial as that helps with our consistent printing fiasco. 
    ''' If, however, Arial is not available with all 4 styles on this machine
    ''' then this routine will try to get system standard sans serif font but 
    ''' only of that font also supports Regular, Bold, Italic and Bold Italic 
    ''' font styles. If that is not possible then the routine will look at 
    ''' every font on the system if it is not able to find a day serif font 
    ''' with at least those levels of support. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFullStyleSansSerifFont(ByVal size As Single) As Font

        Try
            Dim objFontFamily As FontFamily
            Dim strFontName As String = String.Empty

            'This time we will give 3 chances in trying to find a Sans Serif font
            'and supports the 4 font styles. Ideally, we will try to use Arial, 
            'Verdana and Tahoma. So first we will attempt to get Arial...
            strFontName = "Arial"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If


            '... then we will attempt to get Verdana...
            strFontName = "Verdana"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If


            '... then finally we will attempt to get Tahoma. 
            strFontName = "Tahoma"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If

            '... then finally we will attempt to get Lucida Sans. 
            strFontName = "Lucida Sans"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If

            '... then finally we will attempt to get Futura. 
            strFontName = "Futura"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If

            '... then finally we will attempt to get Trebuchet MS. 
            strFontName = "Trebuchet MS"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If

            '... and finally we will attempt to use Microsoft Sans Serif font. 
            strFontName = "Microsoft Sans Serif"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return New Font(strFontName, size)
            End If

            ' if we got this far we failed to get a the needed Sans Serif fonts so...
            ' We will show a message to the user...
            MessageBox.Show(My.Resources.stringNoSansSerifFontFound, _
                            My.Application.Info.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1, _
                            GetMessageBoxOptions())

            ' ... then check for any sans serif font available to system that 
            ' supports all font styles...
            For Each objFontFamily In System.Drawing.FontFamily.Families
                If IsFontFullStyle(objFontFamily.Name) Then
                    Return New Font(objFontFamily.Name, size)
                End If
            Next

            ' ... finally, if we didn't find one we return nothing
            Return Nothing

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


    Public Function GetGenericFont(ByVal sngSize As Single) As Font

        Dim result As Drawing.Font
        Try
            ' In VS2005 we will only return a generic font type when we can't find
            ' a user interface or worksheet font provided from the database's 
            ' Defaults table. This Function will return the generic sansserif 
            ' font instead of the serif font which is what the old Windows 
            ' uses as the ultimate default. We don't do percentage sizes entirely
            ' because some default settings have to be provided by the ui at the 
            ' time the tables are added to the database. So we are now only getting 
            ' rid of the entries in the UserInterface table in the current database
            ' that appear to have something not quite right but not strange enough
            ' be deleted so we track with percents only for now (12.06.05).
            CatchFontError()
            result = New System.Drawing.Font(Drawing.FontFamily.GenericSansSerif, sngSize)
            Return result

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns a boolean reflecting whether or not if the given font name
    ''' in the system has a bold, italic, regular and bold italic style.
    ''' </summary>
    ''' <param name="strFontName">The name of the font to examine</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsFontFullStyle(ByVal strFontName As String) As Boolean

        Dim objFontFamily As FontFamily
        Dim blnBoldExists As Boolean
        Dim blnItalicExists As Boolean
        Dim blnBoldItalicExists As Boolean
        Dim blnRegularExists As Boolean

        For Each objFontFamily In System.Drawing.FontFamily.Families
            If objFontFamily.Name = strFontName Then
                If objFontFamily.IsStyleAvailable(FontStyle.Regular) Then
                    blnRegularExists = True
                End If
                If objFontFamily.IsStyleAvailable(FontStyle.Bold) Then
                    blnBoldExists = True
                End If
                If objFontFamily.IsStyleAvailable(FontStyle.Italic) Then
                    blnItalicExists = True
                End If
                If objFontFamily.IsStyleAvailable(FontStyle.Bold Or FontStyle.Italic) Then
                    blnBoldItalicExists = True
                End If
                Exit For
            End If
        Next

        If blnRegularExists And _
            blnBoldExists And _
            blnItalicExists And _
            blnBoldItalicExists Then

            Return True

        Else

            Return False

        End If

    End Function
#End Region


#End Region


#Region " Colors "

#Region " General Color Methods "


    ''' <summary>
    ''' Serializes a standard Color to a long string as shown in the parsing below
    ''' </summary>
    ''' <param name="objColor">The standard Color to serialize</param>
    ''' <returns></returns>
    ''' <remarks>Color [DarkRed]) to DarkRed</remarks>
    Public Function GetStringFromColor(ByVal objColor As Color) As String

        Try
            Dim strValue As String = objColor.ToString
            Dim p1, p2 As Integer

            'get the integer positions of the target start and the end 
            p1 = strValue.IndexOf("[") + 1
            p2 = strValue.IndexOf("]") - p1

            'return desired value as a string
            Return strValue.Substring(p1, p2)

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Deserializes a standard string to a long string as shown in the parsing below
    ''' </summary>
    ''' <param name="strColor">The string to deserialize</param>
    ''' <returns></returns>
    ''' <remarks>Color [DarkRed)] to DarkRed</remarks>
    Public Function GetColorFromString(ByVal strColor As String) As Color

        Dim objColor As Color
        If strColor.Substring(0, 2) = "A=" Then

            Dim intParsedPos As Integer
            Dim strValues() As String
            Dim intA As Integer
            Dim strA() As String
            Dim intR As Integer
            Dim strR() As String
            Dim intG As Integer
            Dim strG() As String
            Dim intB As Integer
            Dim strB() As String
            intParsedPos = 0

            strValues = strColor.Split(",")
            For intParsedPos = 0 To strValues.Length - 1
                Select Case intParsedPos
                    Case 0
                        strA = strValues(intParsedPos).Split("=")
                        intA = Integer.Parse(strA(1))
                        If intA < 0 Or intA > 255 Then
                            intA = 0
                        End If
                    Case 1
                        strR = strValues(intParsedPos).Split("=")
                        intR = Integer.Parse(strR(1))
                        If intR < 0 Or intR > 255 Then
                            intR = 0
                        End If
                    Case 2
                        strG = strValues(intParsedPos).Split("=")
                        intG = Integer.Parse(strG(1))
                        If intG < 0 Or intG > 255 Then
                            intG = 0
                        End If
                    Case 3
                        strB = strValues(intParsedPos).Split("=")
                        intB = Integer.Parse(strB(1))
                        If intB < 0 Or intB > 255 Then
                            intB = 0
                        End If
                End Select
            Next
            objColor = Color.FromArgb(intA, intR, intG, intB)

        Else
            objColor = Color.FromName(strColor)
        End If

        Return objColor

    End Function


#End Region


#Region " Color Short String (Preferable for Passing to General Class) "


    ''' <summary>
    ''' Serializes a standard Color stringified to a short string. This is the preferred string to 
    ''' pass to the General class.
    ''' </summary>
    ''' <param name="strValue">The long colo string to serialize</param>
    ''' <returns></returns>
    ''' <remarks>Color [DarkRed]) to DarkRed</remarks>
    Public Function GetShortColorString(ByVal strValue As String) As String

        Try
            'Short form of color string e.g. "DarkRed" doesn't start with "Color"
            If strValue.StartsWith("Color", StringComparison.Ordinal) Then
                Dim p1, p2 As Integer

                'get the integer positions of the target start and the end 
                p1 = strValue.IndexOf("[") + 1
                p2 = strValue.IndexOf("]") - p1

                'return desired value as a string
                Dim strColor As String = strValue.Substring(p1, p2)
                Return strColor

            Else
                Return strValue
            End If

        Catch ex As Exception
            Return Nothing
        Finally

        End Try

    End Function

#End Region


#Region " Color Validation Methods (only used by Workspace At Present.  "


    ''' <summary>
    ''' Tells whether the string given is a valid color for a windows machine
    ''' </summary>
    ''' <param name="strColor">The color string to inspect</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsValidColor(ByVal strColor As String) As Boolean

        Try
            Dim objColor As Color

            'first we will test for an ARGB color string,
            'otherwise the prettier named color string that is used in the interface
            If strColor.Substring(0, 2) = "A=" Then

                Dim intParsedPos As Integer
                Dim strValues() As String
                Dim intA As Integer
                Dim strA() As String
                Dim intR As Integer
                Dim strR() As String
                Dim intG As Integer
                Dim strG() As String
                Dim intB As Integer
                Dim strB() As String
                intParsedPos = 0

                strValues = strColor.Split(",")
                For intParsedPos = 0 To strValues.Length - 1
                    Select Case intParsedPos
                        Case 0
                            strA = strValues(intParsedPos).Split("=")
                            intA = Integer.Parse(strA(1))
                        Case 1
                            strR = strValues(intParsedPos).Split("=")
                            intR = Integer.Parse(strR(1))
                        Case 2
                            strG = strValues(intParsedPos).Split("=")
                            intG = Integer.Parse(strG(1))
                        Case 3
                            strB = strValues(intParsedPos).Split("=")
                            intB = Integer.Parse(strB(1))
                    End Select
                Next

                objColor = Color.FromArgb(intA, intR, intG, intB)


            Else
                objColor = Color.FromName(strColor)
                If Not objColor.IsKnownColor Then
                    Return False
                End If

            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


#End Region


#End Region


#Region " Single "


    ''' <summary>
    ''' Sometimes, the Registry gives us a problem when the decimal character is expected
    ''' to be different than what is in the database
    ''' </summary>
    ''' <param name="strNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetLocalSingle(ByVal strNumber As String) As Single

        Dim strDecimalCharacter As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If strNumber.IndexOf(",") > 0 Then
            ' this might have German and other European languages representing numbers
            strNumber = strNumber.Replace(",", strDecimalCharacter)
        ElseIf strNumber.IndexOf(".") > 0 Then
            ' this might have uk-english and other American English language versions 
            ' representing numbers that will be read by others expecting other than "."
            strNumber = strNumber.Replace(".", strDecimalCharacter)
        End If
        Return CSng(strNumber)

    End Function

#Region " String Single Validation "


    ''' <summary>
    ''' Tells whether the given number is any kind of valid single
    ''' </summary>
    ''' <param name="strSingle">The Single string to inspect</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsValidSingleString(ByVal strSingle As String) As Boolean

        Try
            Dim sngTemp As Single = 0.0
            sngTemp = Single.Parse(strSingle)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region


#End Region


#Region " Integer "


#End Region


#End Region


#Region " Graphics "


#Region " Font Size "


    ''' <summary>
    ''' Returns the height of a no-return string based on the given font
    ''' </summary>
    ''' <param name="strText"></param>
    ''' <param name="objFont"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSingleLineStringHeight(ByVal strText As String, ByVal objFont As Font) As Integer

        Dim objGraphics As Graphics = FWorkspace.Graphics
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias

        Return objGraphics.MeasureString(strText, objFont).Height

    End Function

    ''' <summary>
    ''' Returns the height of a string based on the given sizes
    ''' </summary>
    ''' <param name="strText">The string to measure for height</param>
    ''' <param name="objFont">The font to apply to determining the string's height</param>
    ''' <param name="sngWidth">The given width</param>
    ''' <returns></returns>
    ''' <remarks>Returns a 4% larger height than needed</remarks>
    Public Function GetMultiLineStringHeight(ByVal strText As String, ByVal objFont As Font, ByVal sngWidth As Single) As Integer

        Dim sngExtra As Single
        Dim intWidth As Integer = 0
        Dim intHeight As Integer = 0
        Dim objStringFormat As StringFormat = StringFormat.GenericDefault
        Dim objGraphics As Graphics
        Dim objSizeF As SizeF

        'width has to be expressed as an integer
        intWidth = sngWidth

        objGraphics = FWorkspace.Graphics
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
        objSizeF = objGraphics.MeasureString(strText, objFont, intWidth, objStringFormat)
        sngExtra = objSizeF.Height * 0.04
        intHeight = objSizeF.Height + sngExtra

        objStringFormat.Dispose()

        Return intHeight

    End Function

    Public Function GetStringHeight(ByVal strText As String, ByVal objFont As Font, ByVal intWidth As Integer) As Integer

        Dim objGraphics As Graphics
        Dim objStringFormat As StringFormat = StringFormat.GenericDefault
        Dim intHeight As Integer = 0

        objGraphics = FWorkspace.Graphics
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
        intHeight = objGraphics.MeasureString(strText, objFont, intWidth, objStringFormat).Height

        objStringFormat.Dispose()

        Return intHeight

    End Function

#End Region


#Region " Text Size "


    ''' <summary>
    ''' Returns the width of a
    '''  string based on the given font
    ''' </summary>
    ''' <param name="strText">The string to measure for width</param>
    ''' <param name="objFont">The font to apply to determining the string's width</param>
    ''' <returns></returns>
    ''' <remarks>Returns a integer without precision and with an extra amount
    ''' to cover for loss of precision from returning an integer.</remarks>
    Public Function GetStringWidth(ByVal strText As String, ByVal objFont As Font) As Integer

        Dim objGraphics As Graphics
        Dim objSizeF As SizeF
        Dim objStringFormat As StringFormat = StringFormat.GenericDefault
        Dim objPointF As New PointF(0.0, 0.0)
        Dim sngExtra As Single

        objStringFormat.Alignment = StringAlignment.Near
        objStringFormat.LineAlignment = StringAlignment.Near
        objGraphics = FWorkspace.Graphics
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
        objSizeF = objGraphics.MeasureString(strText, objFont, objPointF, objStringFormat)
        objStringFormat.Dispose()

        sngExtra = objSizeF.Width * 0.16
        Return CInt(objSizeF.Width + sngExtra)

    End Function

    ''' <summary>
    ''' Returns the width of a string based on the given font using SizeF
    ''' </summary>
    ''' <param name="strText">The string to measure for width</param>
    ''' <param name="objFont">The font to apply to determining the string's width</param>
    ''' <returns></returns>
    ''' <remarks>Returns an integer with no precision but no padding</remarks>
    Public Function GetExactStringWidth(ByVal strText As String, ByVal objFont As Font) As Integer

        Dim objGraphics As Graphics
        Dim objSizeF As SizeF
        Dim objStringFormat As StringFormat = StringFormat.GenericDefault
        Dim objPointF As New PointF(0.0, 0.0)

        objStringFormat.Alignment = StringAlignment.Near
        objStringFormat.LineAlignment = StringAlignment.Near
        objGraphics = FWorkspace.Graphics
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
        objSizeF = objGraphics.MeasureString(strText, objFont, objPointF, objStringFormat)
        objStringFormat.Dispose()

        Return CInt(objSizeF.Width)

    End Function


#End Region


#End Region


#Region " Element Letters and Content Responses "


    ''' <summary>
    ''' Returns letter that represent a number 
    ''' </summary>
    ''' <param name="number">The number to convert to a letter</param>
    ''' <param name="strStyle">String indicating how the number should be returned</param>
    ''' <returns></returns>
    ''' <remarks>When called by Test.vb's Question Letter property it will always
    ''' return with the Lower Case style</remarks>
    Public Function GetElementNumberingFromNumber(ByVal number As String, ByVal strStyle As String) As String

        Try
            If strStyle = "Numeric" Then
                Return number
            End If

            Dim strLetter As String = String.Empty
            Select Case number
                Case "1"
                    strLetter = "A"
                Case "2"
                    strLetter = "B"
                Case "3"
                    strLetter = "C"
                Case "4"
                    strLetter = "D"
                Case "5"
                    strLetter = "E"
                Case "6"
                    strLetter = "F"
                Case "7"
                    strLetter = "G"
                Case "8"
                    strLetter = "H"
                Case "9"
                    strLetter = "I"
                Case "10"
                    strLetter = "J"
                Case "11"
                    strLetter = "K"
                Case "12"
                    strLetter = "L"
                Case "13"
                    strLetter = "M"
                Case "14"
                    strLetter = "N"
                Case "15"
                    strLetter = "O"
            End Select

            If strStyle = "Lower Case" Then
                number = strLetter.ToLower
            ElseIf strStyle = "Upper Case" Then
                number = strLetter
            End If

            Return number

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns numbers that represent a letter
    ''' </summary>
    ''' <param name="letter">The letter to convert to a number. It could be a 
    ''' lower or upper case letter or it could be a content having a trailing
    ''' period</param>
    ''' <param name="strStyle">String indicating how the number should be returned</param>
    ''' <returns></returns>
    ''' <remarks>When called by Test.vb's Question Number property it will always
    ''' return with the Numeric style</remarks>
    Public Function GetElementNumberingFromLetter(ByVal letter As String, ByVal strStyle As String) As String

        Try
            If letter.Contains(".") Then
                letter = letter.Substring(0, letter.Length - 1)
            End If

            If strStyle = "Lower Case" Then
                Return letter.ToLower
            ElseIf strStyle = "Upper Case" Then
                Return letter.ToUpper
            End If

            Dim strNumber As String = String.Empty
            Select Case letter.ToUpper
                Case "A"
                    strNumber = "1"
                Case "B"
                    strNumber = "2"
                Case "C"
                    strNumber = "3"
                Case "D"
                    strNumber = "4"
                Case "E"
                    strNumber = "5"
                Case "F"
                    strNumber = "6"
                Case "G"
                    strNumber = "7"
                Case "H"
                    strNumber = "8"
                Case "I"
                    strNumber = "9"
                Case "J"
                    strNumber = "10"
                Case "K"
                    strNumber = "11"
                Case "L"
                    strNumber = "12"
                Case "M"
                    strNumber = "13"
                Case "N"
                    strNumber = "14"
                Case "O"
                    strNumber = "15"
            End Select

            Return strNumber

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns letters that represent numbers
    ''' </summary>
    ''' <param name="intNumber">The number to be converted to a letter</param>
    ''' <param name="strStyle">String indicating how the number should be 
    ''' returned or the concept of returning numbers (1,2,3... etc.) as numbers</param>
    ''' <param name="objMCLettering">The object containing whether this object
    ''' needs special handling based on the alternate letterings which causes
    ''' some number values to skip over medial numbers from time to time</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMCElementNumbering(ByVal intNumber As Integer, ByVal strStyle As String, ByVal objMCLettering As MCAlternateLettering) As String


        Try
            If strStyle = "Numeric" Then
                Return intNumber.ToString
            End If


            Dim strLetter As String = String.Empty

            ' If the letter set is one of the alternates then the letters will be set
            ' according to whether the letter group in question is even or odd. We will
            ' need to know which item (in the collection of question alternate letter
            ' objects) is even or odd.
            ' Particularly (this next section), we are making the letters associated
            ' with the alternates to the standard a, b, c, d... bullets or letters or 
            ' whatever you want to call them. To do this we are substituting the 
            ' normal parameter for intNumber from index value to alternate setting
            ' value which is double the amount of the last number. Therefore, if there
            ' are 4 multiple choice question/answers in a particular question and that
            ' type of multiple choice question has 3 alternate number settings the 
            ' parameter for intNumber (input value) gets expanded to index value + 8.
            ' This is because the first group (of 4 question/answers gets the standard
            ' a, b, c, d... letters, the second group gets the Alternate 1 setting 
            ' letters (e, f, g, h), the third group gets the Alternate 2 setting letters
            ' (j, k, l, m) and the fourth group gets the Alternate 3 setting letters 
            ' (n, o, p, q)

            If objMCLettering.Style = "Alternate 1" Or _
                objMCLettering.Style = "Alternate 2" Or _
                objMCLettering.Style = "Alternate 3" Then    'the only two object should be contained are test element of multiple choicequestion or multiple choiceanswer
                If objMCLettering.EvenItem Then
                    intNumber = intNumber + objMCLettering.MaxItems
                End If
            End If


            ' Note the skipping of "i" and where appropriate:"z" for
            ' letters in the alternate settings (because they might
            ' be mistaken for numbers).
            Select Case objMCLettering.Style
                Case "Alternate 2"
                    Select Case intNumber
                        Case 1
                            strLetter = "A"
                        Case 2
                            strLetter = "B"
                        Case 3
                            strLetter = "C"
                        Case 4
                            strLetter = "D"
                        Case 5
                            strLetter = "F"
                        Case 6
                            strLetter = "G"
                        Case 7
                            strLetter = "H"
                        Case 8
                            strLetter = "J"
                        Case 9
                            strLetter = "K"
                        Case 10
                            strLetter = "L"
                        Case 11
                            strLetter = "M"
                        Case 12
                            strLetter = "N"
                    End Select

                Case "Alternate 3"
                    Select Case intNumber
                        Case 1
                            strLetter = "A"
                        Case 2
                            strLetter = "B"
                        Case 3
                            strLetter = "C"
                        Case 4
                            strLetter = "D"
                        Case 5
                            strLetter = "E"
                        Case 6
                            strLetter = "F"
                        Case 7
                            strLetter = "G"
                        Case 8
                            strLetter = "H"
                        Case 9
                            strLetter = "J"
                        Case 10
                            strLetter = "K"
                        Case 11
                            strLetter = "L"
                        Case 12
                            strLetter = "M"
                    End Select

                Case Else 'the original alpha default
                    Select Case intNumber
                        Case 1
                            strLetter = "A"
                        Case 2
                            strLetter = "B"
                        Case 3
                            strLetter = "C"
                        Case 4
                            strLetter = "D"
                        Case 5
                            strLetter = "E"
                        Case 6
                            strLetter = "F"
                        Case 7
                            strLetter = "G"
                        Case 8
                            strLetter = "H"
                        Case 9
                            strLetter = "I"
                        Case 10
                            strLetter = "J"
                        Case 11
                            strLetter = "K"
                        Case 12
                            strLetter = "L"
                    End Select

            End Select

            If strStyle = "Lower Case" Then
                strLetter = strLetter.ToLower
            End If

            Return strLetter

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Tell whether number given is an even number
    ''' </summary>
    ''' <param name="intNumber" type="integer">number to test for evenness</param>
    ''' <returns>True if even</returns>
    ''' <remarks></remarks>
    Public Function IsEvenNumber(ByVal intNumber As Integer) As Boolean

        'if divisible by 2 then the remainder is zero
        Return (intNumber Mod 2 = 0)

    End Function


#End Region


#Region " Get Values from Frequently Used Sources "


#Region " ClassSettings "


#Region " Field Number Settings "


    Public Function GetFieldNumber(ByVal strField As String) As Integer

        Select Case strField
            Case "Field 1"
                Return 0
            Case "Field 2"
                Return 1
            Case "Field 3"
                Return 2
            Case "Field 4"
                Return 3
            Case Else
                Return 1
        End Select

    End Function


#End Region


#Region " Number Settings "


#End Region


#End Region


#Region " PrinterSettings "


    ''' <summary>
    ''' Returns the name of the current printer 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPrinter() As String

        Try
            CheckPrinterSettings()
            Return FWorkspace.ApplicationSettings.PrinterSettings.PrinterName

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Checks printer settings to see if we have a printer name and whether or not
    ''' that printer is installed
    ''' </summary>
    ''' <remarks>Intellisense says printer HAS IS DISPOSED according to turning off all these settings</remarks>
    Public Sub CheckPrinterSettings()

        'without any installed printer there is no printer name to keep
        If Not PrinterInstalled() Then
            FWorkspace.ApplicationSettings.PrinterSettings.PrinterName = String.Empty
            Return
        End If

        Dim strDefaultPrinter As String = String.Empty
        Dim printDoc As New Drawing.Printing.PrintDocument
        Dim blnPrinterInstalled As Boolean

        ' This is a PrintAdjust to get around bug when trying 
        ' to access InstalledPrinters when a local or
        ' network printer has gone offline after view was
        ' refreshed. If we don't access InstalledPrinters at
        ' some point, we have one of three printers returned 
        ' because they are certain that at least one exists. 
        ' When refresh occurs, and a local or network printer 
        ' has gone offline, then a virtual printer collection 
        ' with the non-functional network printer gets returned. 
        ' All we are going to try in using FixPrinterSettings is
        ' to get our instance to behave like a new instance so once we
        ' do that our previous PrinterName setting is returned
        ' to us, even after our workstation was rebooted.
        ' However, if our printer has been re-added during the
        ' same session and then re-add it again as Add Printer
        ' and Update Printer Properties puts it back. (06-01-2007)
        Try
            PrintAdjust.FixPrinterSettings(printDoc.PrinterSettings)
        Catch ex As Exception
            'do nothing
        End Try

        'If we don't have a printer name then we will return the Default printer name
        '(this happens when the PrintAdjust VB 6 code is not working)
        If FWorkspace.ApplicationSettings.PrinterSettings.PrinterName = String.Empty Then
            strDefaultPrinter = printDoc.PrinterSettings.PrinterName

        Else

            'is our printer installed?
            blnPrinterInstalled = False
            Dim strPrinter As String
            For Each strPrinter In Printing.PrinterSettings.InstalledPrinters
                If strPrinter = FWorkspace.ApplicationSettings.PrinterSettings.PrinterName Then
                    strDefaultPrinter = FWorkspace.ApplicationSettings.PrinterSettings.PrinterName
                    blnPrinterInstalled = True
                    Exit For
                End If
            Next

            If Not blnPrinterInstalled Then
                'no it is not installed and we gotta reset
                strDefaultPrinter = printDoc.PrinterSettings.PrinterName
            End If

        End If

        Try
            Dim intHeight As Integer = printDoc.DefaultPageSettings.Bounds.Height

        Catch ex As Exception
            strDefaultPrinter = String.Empty

        End Try

        FWorkspace.ApplicationSettings.PrinterSettings.PrinterName = strDefaultPrinter

    End Sub


    ''' <summary>
    ''' Checks to see if we have a printer alias
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PrinterInstalled() As Boolean

        Try
            If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region


#End Region


#Region " Boolean "


    ''' <summary>
    ''' Returns a boolean based on whether strYesNo represents yes or no
    ''' </summary>
    ''' <param name="strYesNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetBooleanFromYesNo(ByVal strYesNo As String) As Boolean

        Select Case strYesNo
            Case "Yes"
                Return True
            Case "No"
                Return False
            Case Else
                Return True
        End Select

    End Function


#End Region


#Region " SpellCheck "


    '''<summary>
    ''' Uses RapidSpell to check the spelling in a string
    ''' </summary>
    ''' <param name="textToBePreChecked">The text to be be pre-checked</param>
    ''' <returns>Boolean flag indicating whether one or more spelling errors were detected in the text</returns>
    Public Function PreSpellCheck(ByVal textToBePreChecked As String) As Boolean

        'use RapidSpell
        PreviewSpellChecker.Check(textToBePreChecked)
        PreviewSpellChecker.SetPosition(0)

        Dim foundBadWord As BadWord = PreviewSpellChecker.NextBadWord
        If foundBadWord Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Loads spell checking elements to ready the system for spell checking
    ''' </summary>
    ''' <returns>Boolean indicating success or failure</returns>
    Public Function LoadSpellCheckDictionary() As Boolean

        ' ensure the dictionary specified in the user settings is available
        Dim availableDictionaries As ArrayList = GetAvailableSpellCheckDictionaries()
        If availableDictionaries.Count = 0 Then
            Return False
        End If
        Dim dictionaryFound As Boolean
        Dim index As Integer
        For index = 0 To availableDictionaries.Count - 1
            ' compare the selected dictionary with each available dictionary
            If FWorkspace.ApplicationSettings.Dictionary = availableDictionaries(index) Then
                dictionaryFound = True
                Exit For
            End If
        Next

        'determine the dictionary path
        Dim dictionaryFilePath As String = String.Empty
        If dictionaryFound Then
            dictionaryFilePath = GetDictionaryFilePath(FWorkspace.ApplicationSettings.Dictionary)
        Else
            'the selected dictionary could not be loaded
            'Display an error stating the problem
            ShowErrorMessage("The selected spelling dictionary file could not be loaded. Ensure the selected dictionary is available in the dictionaries folder in the program directory or select a different dictionary.")
            dictionaryFilePath = GetDictionaryFilePath(availableDictionaries(0))
        End If

        ' ensure the dictionary file exists
        If Not File.Exists(dictionaryFilePath) Then
            Return False
        End If

        ' set the one-time spell check dictionary settings
        m_spellingDictionaryFilePath = dictionaryFilePath
        m_spellingLanguageParser = GetLanguageParser(If(dictionaryFound, FWorkspace.ApplicationSettings.Dictionary, CStr(availableDictionaries(0))))
        m_spellingUserDictionaryFilePath = AcquireApplicationDataPath() + "\user.dict"

        ' setup the spell checker 
        PreviewSpellChecker = New RapidSpellChecker()
        PreviewSpellChecker.DictFilePath = m_spellingDictionaryFilePath
        PreviewSpellChecker.LanguageParser = m_spellingLanguageParser
        PreviewSpellChecker.SetUserDictionary(m_spellingUserDictionaryFilePath)

        Return True

    End Function

    ''' <summary>
    ''' Display the SpellCheck dialog and affect the textToBeChecked ByRef
    ''' </summary>
    ''' <param name="strTextToBeChecked">The content to be checked for Spelling errors.</param>
    ''' <param name="blnSpellCheckCanceled">A Flag to indicate that user wants to quit the spell check process.</param>
    ''' <remarks></remarks>
    Public Sub SpellCheckItem(ByRef strTextToBeChecked As String, ByRef blnSpellCheckCanceled As Boolean)

        ' Create a new instance of SpellCheck object 
        Dim spellCheckDialog As New SpellCheck(strTextToBeChecked)

        ' bring up the spell check dialog
        Dim retResult As DialogResult

        retResult = spellCheckDialog.ShowDialog()

        ' if the user clicks the cancel button at any time
        ' just get out
        If retResult = DialogResult.Cancel Then
            blnSpellCheckCanceled = True
        Else
            ' if text has not been deleted
            ' the user may have decided to delete text so 
            ' assign the new possibly blank value to textToBeChecked
            If Not spellCheckDialog.CheckedText.Trim() = String.Empty Then
                strTextToBeChecked = spellCheckDialog.CheckedText
            End If
        End If

        ' we are done with spellCheckDialog, so release it
        spellCheckDialog.Dispose()
        spellCheckDialog = Nothing
    End Sub

    ''' <summary>
    ''' Returns the path to the currently selected dictionary
    ''' </summary>
    ''' <param name="dictionary">The currently selected dictionary</param>
    ''' <returns>The path of the selected dictionary or the default dictionary</returns>
    ''' <remarks>The selected dictionary is displayed in the Defaults menu in the framework</remarks>
    Public Function GetDictionaryFilePath(ByVal dictionary As String) As String

        Dim dictionaryFilePath As String = String.Empty

        ' get the actual dictionary name from what is stored and displayed in the framework defaults menu
        ' defaults to US English
        Select Case dictionary
            Case "English (U.S.)"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\us-english.dict"
            Case "English (U.K.)"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\uk-english.dict"
            Case "French"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\french.dict"
            Case "German"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\german.dict"
            Case "Spanish"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\spanish.dict"
            Case "Italian"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\italian.dict"
            Case "Dutch"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\dutch.dict"
            Case "Portuguese"
                dictionaryFilePath = Application.StartupPath + "\Dictionaries\portuguese.dict"
        End Select

        Return dictionaryFilePath

    End Function

    ''' <summary>
    ''' Returns the language parser corresponding to the currently selected dictionary
    ''' </summary>
    ''' <param name="dictionary">The currently selected dictionary</param>
    ''' <returns>The respective language parser</returns>
    ''' <remarks>RapidSpell can parse english, dutch, french, german, italian, portuguese and spanish</remarks>
    Public Function GetLanguageParser(ByVal dictionary As String) As LanguageType

        Dim languageParser As LanguageType

        ' get the actual language parser name from what is stored and displayed in the framework defaults menu
        ' defaults to US English
        Select Case dictionary
            Case "English (U.S.)"
                languageParser = LanguageType.English
            Case "English (U.K.)"
                languageParser = LanguageType.English
            Case "French"
                languageParser = LanguageType.French
            Case "German"
                languageParser = LanguageType.German
            Case "Spanish"
                languageParser = LanguageType.Spanish
            Case "Italian"
                languageParser = LanguageType.Italian
            Case "Dutch"
                languageParser = LanguageType.Dutch
            Case "Portuguese"
                languageParser = LanguageType.Portuguese
        End Select

        Return languageParser

    End Function

    ''' <summary>
    ''' Returns a list of spell check dictionaries available in the Dictionaries folder
    ''' </summary>
    ''' <returns>Arraylist of available dictionaries</returns>
    Public Function GetAvailableSpellCheckDictionaries() As ArrayList

        Dim availableDictionaries As New ArrayList()

        ' determine which dictionaries (dictionary file extension = .dict) are included in the 
        ' Dictionaries folder in the program directory
        Dim dictionaryFolderPath As String = Application.StartupPath + "\Dictionaries"
        Dim dictionaryDirectory As New DirectoryInfo(dictionaryFolderPath)
        Dim dictionaryFiles() As FileInfo
        Try
            dictionaryFiles = dictionaryDirectory.GetFiles()
        Catch ex As Exception
            Return availableDictionaries
        End Try

        Dim dictionaryFile As FileInfo
        For Each dictionaryFile In dictionaryFiles
            If dictionaryFile.Extension = ".dict" Then
                Select Case dictionaryFile.Name
                    Case "us-english.dict"
                        availableDictionaries.Add("English (U.S.)")
                    Case "uk-english.dict"
                        availableDictionaries.Add("English (U.K.)")
                    Case "french.dict"
                        availableDictionaries.Add("French")
                    Case "german.dict"
                        availableDictionaries.Add("German")
                    Case "spanish.dict"
                        availableDictionaries.Add("Spanish")
                    Case "dutch.dict"
                        availableDictionaries.Add("Dutch")
                    Case "italian.dict"
                        availableDictionaries.Add("Italian")
                    Case "portuguese.dict"
                        availableDictionaries.Add("Portuguese")
                End Select
            End If
        Next

        Return availableDictionaries

    End Function


#End Region


#Region " Image "


    ''' <summary>
    ''' Takes an Image object of any size and converts it to another Image
    ''' or 96 DPI res with a white background. 
    ''' </summary>
    ''' <param name="objImage"></param>
    ''' <returns></returns>
    ''' <remarks>From MSDN</remarks>
    Public Function ImageToBitmap(ByVal objImage As Image) As Bitmap

        Try
            Dim intWidth, intHeight As Integer
            Dim objBitMap As Bitmap
            Dim objGraphics As Graphics

            ' Find out what resolution this screen is at and adjust the DPI
            ' of the Image object to 96 which is the recommended resolution
            ' of a screen. If it is anything higher than that appears to be
            ' a waste of time.
            Dim objTextBox As New TextBox
            objGraphics = objTextBox.CreateGraphics()
            intWidth = CInt(objGraphics.DpiX * objImage.Width / objImage.HorizontalResolution)
            intHeight = CInt(objGraphics.DpiY * objImage.Height / objImage.VerticalResolution)
            objBitMap = New Bitmap(intWidth, intHeight, objGraphics)
            objGraphics.Dispose()
            objTextBox.Dispose()

            objGraphics = Graphics.FromImage(objBitMap)
            objGraphics.Clear(Color.White)
            objGraphics.DrawImage(objImage, 0, 0, intWidth, intHeight)
            objGraphics.Dispose()

            Return objBitMap

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#Region " Image shuffling "


    ''' <summary>
    ''' Re-sequences the Image objects sequencing in a ListBox control
    ''' </summary>
    ''' <param name="objList">The ListBox to be re-sequenced</param>
    ''' <returns>The re-sequenced ListBox</returns>
    ''' <remarks></remarks>
    Public Function RandomizeObjects(ByVal objList As ListBox) As ListBox

        Try
            Dim intNext, intCount, intCur As Integer
            Dim objRand As New Random
            Dim objListNew As ListBox
            intCur = 0
            intNext = 0
            intCount = objList.Items.Count

            objListNew = New ListBox

            For intNext = 0 To objList.Items.Count - 1
                intCur = objRand.Next(intCount)
                objListNew.Items.Add(objList.Items(intCur))
                objList.Items.RemoveAt(intCur)
                intCount -= 1
            Next

            Return objListNew

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#End Region


#Region " Image Serialization "


    ''' <summary>
    ''' Converts an Image object to an XML string to be passed to the XML 
    ''' Document object. Since we do not know if we will receive an image 
    ''' at this time, we are returning a blank string for Base64String 
    ''' in the case we don't get one. Therefore, we will return Nothing 
    ''' from ImageToXML only if there is an exception in ImageToBase64String
    ''' and if the image is nothing
    ''' </summary>
    ''' <param name="img">The image to serialize</param>
    ''' <param name="objXMLTextWriter">The XmlTextWriter to write the string to</param>
    ''' <remarks></remarks>
    Public Sub ImageToXML(ByVal img As Image, ByRef objXMLTextWriter As XmlTextWriter)

        objXMLTextWriter.WriteString(Utilities.ImageToBase64String(img))

    End Sub

    ''' <summary>
    ''' Serializes an Image to a Base64String. Does not do anything to
    ''' save the image source.
    ''' </summary>
    ''' <param name="img">The Image to be serialized</param>
    ''' <returns>Base64String</returns>
    ''' <remarks></remarks>
    Public Function ImageToBase64String(ByVal img As Image) As String

        Dim result As String = String.Empty
        Dim ms As MemoryStream = Nothing
        Try
            If Not (img Is Nothing) Then
                ms = New MemoryStream
                img.Save(ms, Drawing.Imaging.ImageFormat.Png)
                Dim buf As Byte()
                buf = ms.ToArray()
                result = Convert.ToBase64String(buf)
            End If
            Return result

        Catch exANE As ArgumentNullException
            Return String.Empty

        Catch exFE As FormatException
            Return String.Empty

        Catch exIOE As IOException
            Return String.Empty

        Catch exEE As ExternalException
            Return String.Empty


        Catch exAE As ArgumentException
            Return String.Empty

        Finally
            If Not ms Is Nothing Then
                ms.Close()
                ms.Dispose()
            End If
        End Try


    End Function

    ''' <summary>
    ''' Traps the shared function to create an Image object from a base 64 string 
    ''' into a string that can be stored directly in xml without formatting. Made
    ''' early in 2003.
    ''' </summary>
    ''' <param name="strImage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ImageFromXML(ByVal strImage As String) As Image

        Dim img As Image
        img = Utilities.ImageFromBase64String(strImage)

        Return img

    End Function

    Public Function ImageFromBase64String(ByVal base64 As String) As Image

        Dim img As Image = Nothing
        Dim bytes As Byte()
        Dim ms As MemoryStream = Nothing

        If Not base64 = String.Empty Then
            Try
                bytes = Convert.FromBase64String(base64)
                ms = New MemoryStream(bytes)
                img = New Bitmap(ms)
                ms = Nothing
                Return img

            Catch exANE As ArgumentNullException
                Return Nothing

            Catch exFE As FormatException
                Return Nothing

            Catch exIOE As IOException
                Return Nothing

            Catch exEE As ExternalException
                Return Nothing

            Finally
                If Not ms Is Nothing Then
                    ms.Close()
                    ms.Dispose()
                End If
            End Try
        Else
            Return Nothing
        End If

    End Function


#End Region


#Region " Image resizing "


    ''' <summary>
    ''' Resizes an image maintaining the aspect ratio
    ''' </summary>
    ''' <param name="img">The image to be resized</param>
    ''' <param name="intTargetWidth"></param>
    ''' <param name="intTargetHeight"></param>
    ''' <returns>The resized image</returns>
    ''' <remarks>From MSDN, Intended for image thumbnails</remarks>
    Public Function ImageToThumbnail(ByVal img As Image, ByVal intTargetWidth As Integer, ByVal intTargetHeight As Integer) As Image

        Try
            Dim sngRatio As Single = 0.0
            Dim sngHeight As Single = Convert.ToSingle(img.Size.Height)
            Dim sngWidth As Single = Convert.ToSingle(img.Size.Width)
            Dim newSize As System.Drawing.Size
            Dim objNewImage As Bitmap
            Dim objImage As Image

            If sngHeight > sngWidth Then
                sngRatio = intTargetHeight / sngHeight
            Else
                sngRatio = intTargetWidth / sngWidth
            End If

            newSize = New System.Drawing.Size(CInt(sngWidth * sngRatio), CInt(sngHeight * sngRatio))
            If newSize.Height > intTargetHeight Then
                sngHeight = newSize.Height
                sngWidth = newSize.Width
                sngRatio = intTargetHeight / newSize.Height
                newSize = New System.Drawing.Size(CInt(sngWidth * sngRatio), CInt(sngHeight * sngRatio))
            End If

            objNewImage = New Bitmap(img, newSize)

            objImage = objNewImage
            objNewImage = Nothing

            Return objImage

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reduces the size of an Image maintaining aspect ratio
    ''' </summary>
    ''' <param name="img">The image to be resized</param>
    ''' <param name="intTargetWidth">Width to target</param>
    ''' <returns>The resized image</returns>
    ''' <remarks>Not really used</remarks>
    Public Function ImageReduceWidth(ByVal img As Image, ByVal intTargetWidth As Integer) As Image

        Try
            Dim sngRatio As Single = 0.0
            Dim sngHeight As Single = Convert.ToSingle(img.Size.Height)
            Dim sngWidth As Single = Convert.ToSingle(img.Size.Width)
            Dim newSize As System.Drawing.Size
            Dim objNewImage As Bitmap
            Dim objImage As Image

            sngRatio = intTargetWidth / sngWidth
            newSize = New System.Drawing.Size(CInt(sngWidth * sngRatio), CInt(sngHeight * sngRatio))

            objNewImage = New Bitmap(img, newSize)

            objImage = objNewImage
            objNewImage = Nothing

            Return objImage

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


#End Region


#End Region


#Region " Encryption "


    ''' <summary>
    ''' Encrypts a string
    ''' </summary>
    ''' <param name="InputString"></param>
    ''' <returns></returns>
    ''' <remarks>Taken from MSDN</remarks>
    Public Function EncryptString(ByVal InputString As String) As String

        Try
            Dim dataIn() As Byte
            Dim dataOut() As Byte

            Dim objRC2 As RijndaelManaged = New RijndaelManaged()
            Dim objMD5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
            Dim XferStream As CryptoStream
            Dim lngData As Integer

            dataIn = UTF8Encoding.UTF8.GetBytes(InputString)

            objRC2.Key = objMD5.ComputeHash(mRC2Key)
            objRC2.IV = objMD5.ComputeHash(mRC2IV)
            objRC2.Mode = CipherMode.CBC

            Dim objMemoryStream As MemoryStream = New MemoryStream
            XferStream = New CryptoStream(objMemoryStream, _
                                          objRC2.CreateEncryptor, _
                                          CryptoStreamMode.Write)

            XferStream.Write(dataIn, 0, dataIn.Length)
            XferStream.FlushFinalBlock()

            Dim sb As StringBuilder = New StringBuilder()
            dataOut = objMemoryStream.ToArray()
            For lngData = 0 To UBound(dataOut)
                sb.AppendFormat("{0:X2}", dataOut(lngData))
            Next lngData

            Return sb.ToString()

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Decrypts a string
    ''' </summary>
    ''' <param name="InputString"></param>
    ''' <returns></returns>
    ''' <remarks>Taken from MSDN</remarks>
    Public Function DecryptString(ByVal InputString As String) As String

        Try
            Dim dataOut() As Byte
            Dim XferStream As CryptoStream

            Dim objRC2 As RijndaelManaged = New RijndaelManaged()
            Dim objMD5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()

            Dim lngData As Integer
            Dim lngResult As Integer

            objRC2.Key = objMD5.ComputeHash(mRC2Key)
            objRC2.IV = objMD5.ComputeHash(mRC2IV)
            objRC2.Mode = CipherMode.CBC

            Dim dataIn(CInt(InputString.Length / 2) - 1) As Byte
            For lngData = 0 To CInt(InputString.Length / 2) - 1
                Try
                    lngResult = Convert.ToInt32(InputString.Substring(lngData * 2, 2), 16)
                    dataIn(lngData) = 0
                    dataIn(lngData) = Convert.ToByte(lngResult)

                Catch ex As Exception

                    Return "Failed"
                End Try
            Next lngData

            Dim objMemoryStream As MemoryStream = New MemoryStream

            XferStream = New CryptoStream(objMemoryStream, _
                                          objRC2.CreateDecryptor, _
                                          CryptoStreamMode.Write)


            XferStream.Write(dataIn, 0, dataIn.Length)
            XferStream.FlushFinalBlock()

            Dim sb As StringBuilder = New StringBuilder()
            dataOut = objMemoryStream.ToArray
            For lngData = 0 To UBound(dataOut)
                sb.Append(Chr(dataOut(lngData)))
            Next lngData

            Return sb.ToString

        Catch ex As Exception
            Return Nothing
        End Try

    End Function


#End Region


#Region " Eval "


    Public Function GetElapsedEvaluationDays() As Integer

        'we are going to get the dates from the registry and a file on the 
        'filesystem and if we find anything "funky" then we are going to call that 
        'the end and return instantly from everything regardless of all results

        Dim strDate As String
        Dim dtmEval As Date
        Dim dtmEvalExpire As DateTime
        Dim strLicFile As String
        Dim intElapsedDays As Integer = 0
        Dim intNumDays As Integer

        'this statement needed because in Virtual PC you will get a trap unless you append
        'HKEY_CURRENT_USER or HKEY_LOCAL_MACHINE. FYI, you will get a .net error in Virtual
        'PC if you try to get the subkey and oddly enough, if you try to get the subkey without
        'writing it back to the key you can cause excessive memory usage in a workstation and
        'a busy developer. 
        'First we will see if the key exists
        Dim objRegKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey _
                ("Software\\MDSI Net32", True)
        'If the key doesn't exist then we will create it, attach the eval subkey
        'and give it a null value.
        If objRegKey Is Nothing Then
            objRegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\MDSI Net32")
        End If
        'we have to encrypt it because Windows encrypts it in the system so we must
        'assume that it is done by design
        strDate = objRegKey.GetValue("AudioSrv")

        'if the key didn't exist then there is a good chance that we are using
        'the magic date from some earlier version of Audio and not a more recent
        'one which adds good things to the registry during its installation. 
        If strDate Is Nothing Then
            strDate = Now.ToShortDateString
            strDate = EncryptString(strDate)
            objRegKey.SetValue("AudioSrv", strDate)

        Else

            'now that we found the key we can check it. If it contains Failed then
            'that is a hint that it has been tampered with, but you gotta look at the real
            'eval date first. 
            strDate = DecryptString(strDate)
            If strDate = "Failed" Then
                Return 71
            End If

            'so if the real eval date value can not be cast as a date then someone might 
            'have tampered with the date and we shouldn't really return a nonsensical
            'date since the benefit of the doubt would probably go to the user
            Try
                dtmEval = DateTime.Parse(strDate)
            Catch ex As Exception
                intNumDays = 72
                Return intNumDays
            End Try

            'now we gotta check to see if we are not sitting at a date that
            'conspicuously less than the original install date in the reg
            If Now < dtmEval Then
                Return 73
            End If

            'so now that we found a date and it doesn't look like it has
            'been a tampered with we can resave the date to make sure
            'it still contains a current date and then we can leave
            'this sub until the next time Audio is run
            strDate = Now.ToShortDateString
            strDate = EncryptString(strDate)
            objRegKey.SetValue("AudioSrv", strDate)

        End If

        'now we can check the file
        strLicFile = Application.StartupPath & "\TalneRixExtension.sxf"
        If System.IO.File.Exists(strLicFile) Then

            'read the file that exists
            Dim fs As IO.FileStream = IO.File.Open(strLicFile, System.IO.FileMode.Open)
            Dim r As New IO.StreamReader(fs)
            Dim strContent As String = r.ReadToEnd
            r.Close()
            fs.Close()

            'now decrypt the file and try to read it
            strContent = DecryptString(strContent)
            If strContent = "Failed" Then
                Return 74
            End If

            'try to cast it as a DateTime
            Try
                dtmEvalExpire = DateTime.Parse(strContent)
            Catch ex As Exception
                intNumDays = 75
                Return intNumDays
            End Try

            'now here is where we will return a value between 0 and 365
            intElapsedDays = (dtmEvalExpire - System.DateTime.Today).Days

            'here we would return a negative value to here but since we got past
            'the other end of the spectrum perhaps the date set in the file is very
            'far in the future and we should mark this a zero days elapsed which is
            'not giving the benefit of the doubt to the user but giving them no
            'benefit at all which is lousy.
            If intElapsedDays < 0 Then
                intElapsedDays = 0
            End If

            Return intElapsedDays + 1000

        End If


        'if we don't find the key value in the HKCU then we are going to check the 
        'HKLM but first we are going to ignore the one set from secret code means
        'this is not the first rodeo after all
        objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey _
                ("Software\\MDSI Net32", True)
        'If the key doesn't exist then we will create it, attach the eval subkey
        'and give it a null value.
        If objRegKey Is Nothing Then
            objRegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\MDSI Net32")
        End If
        'we have to encrypt it because Windows encrypts it in the system so we must
        'assume that it is done by design
        strDate = objRegKey.GetValue("MFDriveSys")

        'now we really have no idea when someone first laid down the installation
        'so we will get creative. if the value does not exist we will assume that
        'today is the first day of the installation and save that value to
        'the registry but, if the value is already there then we will leave it
        'alone.
        If strDate Is Nothing Then
            strDate = Now.ToShortDateString
            strDate = EncryptString(strDate)
            objRegKey.SetValue("MFDriveSys", strDate)
        End If

        'here we are not doing as much work on this one because we will
        'just assume that if the value type is a date and the value is not
        'a date then we have a match and so we will just handle that object
        'this time if we get that far. There is more work to be done in 
        'checking for a value of a particular type and also in the presence
        'or absence of a value in a key before I am going to continue to
        'pick at this problem.
        objRegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey _
                ("Software\\Microsoft\\VideoIP Host", True)
        If objRegKey Is Nothing Then
            objRegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\Microsoft\\VideoIP Host")
        End If
        'we have to encrypt it because Windows encrypts it in the system so we must
        'assume that it is done by design
        Dim strValue As String = objRegKey.GetValue("SystemRel")
        If strValue Is Nothing Then
            'here we will just set the date to today being the first day of the eval period
            strValue = Now.ToShortDateString
            strValue = EncryptString(strValue)
            objRegKey.SetValue("SystemRel", strValue)
        End If

        'if we made it this far and then we did not get the same result then we should
        'return a value representing a hack
        If strDate <> strValue Then
            Return 76
        End If

        strDate = DecryptString(strDate)
        If strDate = "Failed" Then
            Return 77
        End If

        Dim dtmDateValue As Date
        Try
            dtmDateValue = DateTime.Parse(strDate)
        Catch ex As Exception

            Return 78

        End Try

        intElapsedDays = (Now - dtmDateValue).Days
        Return intElapsedDays

    End Function

#End Region


    ''' <summary>
    ''' Name says it all
    ''' </summary>
    ''' <param name="number">Integer number like 1...25</param>
    ''' <returns>a lower case letter representation of a given number</returns>
    ''' <remarks>Returns "?" for numbers less than 1</remarks>
    Public Function GetLetterForNumber(ByVal number As Integer) As String

        If number < 1 Then
            Return "?"
        End If

        Dim intLetterCount, intCount As Integer
        Dim objStr As System.Text.StringBuilder
        Dim strValue As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

        'Designed to handle up to 26 lettered Elements
        'if greater, cycle around to A again, B again, etc.
        Do While number > 26
            number -= 26
            intLetterCount += 1
        Loop

        objStr = New System.Text.StringBuilder
        For intCount = 0 To intLetterCount

            Try
                objStr.Append(strValue.Substring(number - 1, 1))

            Catch ex As ArgumentOutOfRangeException
            End Try

        Next

        Return objStr.ToString.ToLower

    End Function

#Region " File System "


    ''' <summary>
    ''' Gets a tests folder. The general user folder area of the ApplicationSettings Tests Item 
    ''' Group will return String.Empty if user has not assigned a tests location.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquireTestsFolder() As String

        Dim strTestsFolder As String = FWorkspace.ApplicationSettings.TestsFolder
        If strTestsFolder = String.Empty Then
            strTestsFolder = AcquireValriTecDocumentsPath() & "\Tests"
        End If

        Dim strResult As String = DirectoryExists(strTestsFolder)
        If strResult = String.Empty Then
            FWorkspace.ApplicationSettings.TestsFolder = strTestsFolder
            Return strTestsFolder
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Gets the users Documents directory and then gets or creates the Jalbebex 
    ''' Technologies subdirectory if it exists or not.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquireValriTecDocumentsPath() As String

        Dim strPath, strResult As String
        strPath = String.Empty

        strResult = String.Empty
        Try
            strResult = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        Catch ex As System.ArgumentException
            Return String.Empty
        End Try

        strPath = strResult + "\ValriTec"
        strResult = DirectoryExists(strPath)
        If strResult = String.Empty Then
            Return strPath
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Creates the application data directory if it doesn't exist. If it creates a folder 
    ''' that exists then System.IO permissions warranted.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AcquireApplicationDataPath() As String

        ' attempts to create application folder if it doesn't exist
        Dim strApplicationDataFolder As String = String.Empty

        Dim strApplicationData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

        strApplicationDataFolder = strApplicationData & "\ValriTec\TalneRix"

        If Not Directory.Exists(strApplicationDataFolder) Then
            Try
                Directory.CreateDirectory(strApplicationDataFolder)

            Catch ex As System.UnauthorizedAccessException
                ShowWarningMessage("Failed to create the application folder in application data folder. Reason: " & ex.Message)
                Return String.Empty

            Catch ex As NotSupportedException
                ShowWarningMessage("Failed to create the application folder in application data folder. Reason: " & ex.Message)
                Return String.Empty

            Catch ex As ArgumentException
                ShowWarningMessage("Failed to create the application folder in application data folder. Reason: " & ex.Message)
                Return String.Empty

            Catch ex As IO.PathTooLongException
                ShowWarningMessage("Failed to create the application folder in application data folder. Reason: " & ex.Message)
                Return String.Empty

            Catch ex As IO.DirectoryNotFoundException
                ShowWarningMessage("Failed to create the application folder in application data folder. Reason: " & ex.Message)
                Return String.Empty

            Catch ex As IO.IOException
                ShowWarningMessage("Failed to create the application folder in application data folder. Reason: " & ex.Message)
                Return String.Empty

            End Try
        End If

        Return strApplicationDataFolder

    End Function

    Public Function OpenFileStreamReadOnly(ByVal filePath As String, ByVal noErrorMessage As Boolean) As FileStream

        Dim objStream As FileStream = Nothing

        Try
            objStream = System.IO.File.Open(filePath, _
                                             System.IO.FileMode.Open, _
                                             System.IO.FileAccess.Read, _
                                             System.IO.FileShare.None)
        Catch ex As ArgumentNullException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As ArgumentOutOfRangeException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As ArgumentException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As UnauthorizedAccessException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As NotSupportedException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As IO.DirectoryNotFoundException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As IO.PathTooLongException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As IO.FileNotFoundException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        Catch ex As IO.IOException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be opened. Reason: " & ex.Message)
            End If

        End Try

        Return objStream

    End Function

    Public Function DirectoryExists(ByVal directoryPath As String) As String

        Dim strResult As String = String.Empty
        If Not System.IO.Directory.Exists(directoryPath) Then
            Try
                System.IO.Directory.CreateDirectory(directoryPath)

            Catch ex As System.UnauthorizedAccessException
                strResult = ex.Message

            Catch ex As NotSupportedException
                strResult = ex.Message

            Catch ex As ArgumentNullException
                strResult = ex.Message

            Catch ex As ArgumentException
                strResult = ex.Message

            Catch ex As System.IO.PathTooLongException
                strResult = ex.Message

            Catch ex As System.IO.DirectoryNotFoundException
                strResult = ex.Message

            Catch ex As System.IO.IOException
                strResult = ex.Message

            End Try
        End If

        Return strResult

    End Function

    Public Function OpenFileStreamWrite(ByVal filePath As String, ByVal noErrorMessage As Boolean) As FileStream

        Dim objStream As FileStream = Nothing

        Try
            objStream = New FileStream(filePath, _
                                       FileMode.Create, _
                                       FileAccess.Write)

        Catch ex As ArgumentNullException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As ArgumentOutOfRangeException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As ArgumentException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As System.UnauthorizedAccessException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As NotSupportedException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As System.IO.DirectoryNotFoundException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As System.IO.PathTooLongException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As System.IO.FileNotFoundException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        Catch ex As System.IO.IOException
            If Not noErrorMessage Then
                ShowWarningMessage("File cannot be saved. Reason: " & ex.Message)
            End If

        End Try

        Return objStream

    End Function

#End Region


#Region " Internet "


    ''' <summary>
    ''' Opens the string of a webpage in the default browser
    ''' </summary>
    ''' <param name="uriString"></param>
    ''' <remarks></remarks>
    Public Sub OpenInBrowser(ByVal uriString As Uri)

        Try
            System.Diagnostics.Process.Start(uriString.OriginalString)

        Catch ex As System.ComponentModel.Win32Exception
            Utilities.ShowInfoMessage("Internet browser could not be opened. Reason: " & ex.Message)
        Catch ex As System.ObjectDisposedException
            Utilities.ShowInfoMessage("Internet browser could not be opened. Reason: " & ex.Message)
        Catch ex As IO.FileNotFoundException
            Utilities.ShowInfoMessage("Internet browser could not be opened. Reason: " & ex.Message)
        End Try

    End Sub


#End Region

End Module
End Namespace
