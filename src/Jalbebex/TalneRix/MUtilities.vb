Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Timers
Imports System.Drawing.Printing
Imports System.Xml
Imports System.IO
Imports Com.Keyoti.RapidSpell
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text

Namespace Jalbebex.TalneRix
Module MUtilities

    <System.Runtime.InteropServices.DllImport("msvcr71.dll", EntryPoint:="_controlfp", CallingConvention:=System.Runtime.InteropServices.CallingConvention.Cdecl)> _
    Private Function _controlfp(ByVal n As Integer, ByVal mask As Integer) As Integer
    End Function

#Region " Module Level Variables "
    Private m_strModuleName As String = "MUtilities"
    Private m_objTimer As System.Timers.Timer
    Private m_blnTimeElapsed As Boolean = False

    Private mRC2Key() As Byte = {0, 0, 0, 0, _
            0, 0, 0, 0}
    Private mRC2IV() As Byte = {0, 0, 0, 0, _
            0, 0, 0, 0}
#End Region

    'precondition: intInterval is an integer value which 
    'specifies time in milliseconds
    'postcondition: pauses application execution for a given time interval dependent upon
    'the input parameter
    Public Sub Pause(ByVal intInterval As Integer)
        Try
            ' set up a timer that signals the end of the pause
            m_objTimer = New System.Timers.Timer()
            m_objTimer.AutoReset = True
            AddHandler m_objTimer.Elapsed, New ElapsedEventHandler(AddressOf OnTimedEvent)
            m_objTimer.Interval = intInterval ' specify how long to pause
            m_objTimer.Enabled = True ' start the timer

            ' reset this flag; the timer raises it when it has completed
            m_blnTimeElapsed = False

            ' loop until our elapsed event is fired, 
            ' then we will know that the pause period has elapsed
            Do
            Loop Until m_blnTimeElapsed

            m_objTimer.Stop()
            m_objTimer = Nothing 'don't hold on to objects longer than we have to
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Sub

    'precondition: intInterval is an integer value which 
    'specifies time in milliseconds
    'postcondition: pauses application execution for a given time interval dependent upon
    'the input parameter
    Public Sub PauseForEvents(ByVal intInterval As Integer)
        Try
            ' set up a timer and keep processing Windows messages so they don't get hung up during the pause
            m_objTimer = New System.Timers.Timer()
            m_objTimer.AutoReset = False
            AddHandler m_objTimer.Elapsed, New ElapsedEventHandler(AddressOf OnTimedEvent)
            m_objTimer.Interval = intInterval ' specify how long to pause
            m_objTimer.Enabled = True ' start the timer

            ' reset this flag; the timer raises it when it has completed
            m_blnTimeElapsed = False

            ' loop until our elapsed event is fired, 
            ' then we will know that the pause period has elapsed
            Do Until m_blnTimeElapsed
                System.Windows.Forms.Application.DoEvents()
            Loop

            m_objTimer = Nothing 'don't hold on to objects longer than we have to
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Sub

    'precondition: a raw string is passed
    'postcondition: all returns and feeds are removed and replaced with spaces
    Public Function StripReturns(ByVal str As String) As String
        Try
            Dim strTemp As String = String.Empty
            Dim strNew As String = String.Empty
            Dim intCounter As Integer = 0

            For intCounter = 0 To str.Length - 1
                strTemp = str.Substring(intCounter, 1)

                If strTemp <> ControlChars.Cr And strTemp <> ControlChars.Lf Then
                    strNew += strTemp
                Else
                    strNew += " "
                End If
            Next
            Return strNew
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'PRECONDITION: NONE
    'POSTCONDITION: RETURNS A FONT OBJECT BASED ON INTERFACE FONT SETTING
    Public Function GetDefaultInterfaceFont(ByVal size As Single) As Font
        Try
            'The fpu control mask bug
            CatchFontError()

            Try
                Return New Font(MStartUp.Workspace.ApplicationSettings.DefaultInterfaceFont, size)
            Catch oException As Exception
                Return GetGenericFont(size)

            End Try
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try

    End Function

    'PRECONDITION: NONE
    'POSTCONDITION: RETURNS A FONT OBJECT BASED ON WORKSHEET FONT SETTING
    Public Function GetDefaultWorksheetFont(ByVal size As Single) As Font
        Try
            'The fpu control mask bug
            CatchFontError()
            Try
                Return New Font(MStartUp.Workspace.ApplicationSettings.DefaultWorksheetFont, size)
            Catch oException As Exception
                Return GetGenericFont(size)
            End Try

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'PRECONDITION: NONE
    'POSTCONDITION: RETURNS A STRING CONTAINING FONT NAME AND SIZE ONLY
    Public Function GetDefaultWorksheetFontString(ByVal size As Single) As String
        Try
            Return MStartUp.Workspace.ApplicationSettings.DefaultWorksheetFont & "|" & size.ToString()
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------
    '''''''''''''''''FONT METHODS ( UTILIZING UNDOCUMENTED FUNCTIONALITY )  '
    '-------------------------------------------------------------------------

    'precondition: font name
    'postcondition: boolean based on whether the font is installed
    Public Function FontNameExists(ByVal strFontName As String) As Boolean
        Try
            Dim objFontFamily As FontFamily
            For Each objFontFamily In FontFamily.Families
                If objFontFamily.Name = strFontName Then
                    Return True
                End If
            Next
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'precondition: simplistic font string
    'postcondition: font object
    Public Function GetSafeFont(ByVal name As String, ByVal size As Single, _
    ByVal style As FontStyle) As Font
        Try

            'The fpu control mask bug
            CatchFontError()
            If FontNameExists(name) Then
                If IsFontFullStyle(name) Then
                    Return New Font(name, size, style)
                Else
                    Return New Font(MStartUp.Workspace.ApplicationSettings.DefaultInterfaceFont, _
                    size, style)
                End If
            Else
                Return New Font(MStartUp.Workspace.ApplicationSettings.DefaultInterfaceFont, _
                size, style)
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'This sub allows the application to catch the ACDSee font error that occurs at times when the
    'internal fpu control masks are not properly set. This causes an unhandled app exception. 
    'Rather then building all of the ACDSee functionality from scratch this method will work for now.
    Public Sub CatchFontError()
        Try
            FixFPUa()
            Try
                Dim objFont As System.Drawing.Font
                objFont = New Font("Arial", 9, FontStyle.Bold)
            Catch oException As Exception

            End Try
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Sub

    'precondition: font object
    'postcondition: simplistic font string
    Public Function GetShortStringFromFont(ByVal objFont As Font) As String
        Try
            Dim strTemp As String = objFont.Name.ToString()
            strTemp = strTemp & "|" & objFont.Size.ToString()
            If objFont.Bold Then
                strTemp += "|Bold"
            End If
            If objFont.Italic Then
                strTemp += "|Italic"
            End If
            Return strTemp
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'precondition: takes a font string
    'postcondition: retrieves font name and size only
    Public Function GetShortFontString(ByVal strFont As String) As String
        Try
            Dim arTemp() As String = strFont.Split(CChar("|"))

            If arTemp.Length > 5 Then

                Dim strTemp As String = String.Empty
                strTemp &= arTemp(0) & "|"
                strTemp &= arTemp(1) & "|"

                If arTemp(3) = "True" Then
                    strTemp &= "Bold|"
                End If

                If arTemp(4) = "True" Then
                    strTemp &= "Italic|"
                End If

                Return strTemp
            Else
                Return strFont
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'precondition: simplistic font string
    'postcondition: font object
    Public Function GetFontFromShortString(ByVal strFont As String) As Font
        Try

            Dim strName As String = String.Empty
            Dim sngSize As Single = 0.0

            Dim fntStyle As FontStyle

            Dim bytStyles As Byte = 1
            Dim fntReturn As Font
            Dim fntFamily As FontFamily
            Dim blnRegular As Boolean
            Dim blnBold As Boolean
            Dim blnItalic As Boolean
            Dim blnBoldItalic As Boolean


            'The fpu control mask bug
            CatchFontError()

            Dim FSfontParts() As String = strFont.Split(CChar("|"))
            strName = FSfontParts(0)
            If strName = String.Empty Then
                strName = FontFamily.GenericSansSerif.Name
            End If
            sngSize = GetLocalSingle(FSfontParts(1))
            If sngSize < 3 Then
                sngSize = 9
            End If

            'Determine fonts styles available
            For Each fntFamily In FontFamily.Families
                If fntFamily.Name = strName Then
                    If fntFamily.IsStyleAvailable(FontStyle.Regular) Then
                        blnRegular = True
                    End If

                    If fntFamily.IsStyleAvailable(FontStyle.Bold) Then
                        blnBold = True
                    End If

                    If fntFamily.IsStyleAvailable(FontStyle.Italic) Then
                        blnItalic = True
                    End If

                    If fntFamily.IsStyleAvailable(FontStyle.Italic Or FontStyle.Bold) Then
                        blnBoldItalic = True
                    End If

                    Exit For
                End If
            Next

            Dim strStyles As String = String.Empty
            If FSfontParts.Length > 2 Then
                If FSfontParts(2) = "Bold" Or FSfontParts(2) = "Italic" Then
                    strStyles = FSfontParts(2)
                End If
            End If
            If FSfontParts.Length > 3 Then
                If FSfontParts(3) = "Bold" Or FSfontParts(3) = "Italic" Then
                    strStyles &= FSfontParts(3)
                End If
            End If
            If strStyles = String.Empty Then
                strStyles = "Regular"
            End If

            Select Case strStyles.ToLower
                Case "bold"
                    If blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnItalic Then
                        fntStyle = FontStyle.Italic
                    ElseIf blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    End If
                Case "italic"
                    If blnItalic Then
                        fntStyle = FontStyle.Italic
                    ElseIf blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    End If
                Case "bolditalic"
                    If blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    ElseIf blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnItalic Then
                        fntStyle = FontStyle.Italic
                    End If
                Case "regular"
                    If blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnItalic Then
                        fntStyle = FontStyle.Italic
                    ElseIf blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    End If
            End Select

            CatchFontError()
            Try
                fntReturn = New Font(strName, sngSize, fntStyle, GraphicsUnit.Point)
                Return fntReturn
            Catch oException As Exception
                fntReturn = GetGenericFont(12)
                Return fntReturn
            End Try
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'precondition: font string
    'postcondition: boolean based on whether string could be converted to font object
    Public Function IsValidFont(ByVal strFont As String) As Boolean
        Try

            Dim strName As String = String.Empty
            Dim sngSize As Single = 0.0


            Dim fntStyle As FontStyle
            Dim graphUnit As GraphicsUnit
            Dim charSet As Boolean
            Dim bytStyles As Byte = 1
            Dim fntReturn As Font
            Dim fntFamily As FontFamily
            Dim blnRegular As Boolean
            Dim blnBold As Boolean
            Dim blnItalic As Boolean
            Dim blnBoldItalic As Boolean

            'The fpu control mask bug
            CatchFontError()

            Dim FSfontParts() As String = strFont.Split(CChar("|"))
            strName = FSfontParts(0)

            If IsValidSingleString(FSfontParts(1)) Then
                sngSize = GetLocalSingle(FSfontParts(1))
                If sngSize < 3 Then
                    sngSize = 9
                End If
            End If

            Dim blnFoundName As Boolean = False
            For Each fntFamily In FontFamily.Families
                If fntFamily.Name = strName Then
                    blnFoundName = True
                End If
            Next

            If Not blnFoundName Then
                Return False
            End If

            'Determine fonts styles available
            For Each fntFamily In FontFamily.Families
                If fntFamily.Name = strName Then
                    If fntFamily.IsStyleAvailable(FontStyle.Regular) Then
                        blnRegular = True
                    End If

                    If fntFamily.IsStyleAvailable(FontStyle.Bold) Then
                        blnBold = True
                    End If

                    If fntFamily.IsStyleAvailable(FontStyle.Italic) Then
                        blnItalic = True
                    End If

                    If fntFamily.IsStyleAvailable(FontStyle.Italic Or FontStyle.Bold) Then
                        blnBoldItalic = True
                    End If

                    Exit For
                End If
            Next

            Dim strStyles As String = String.Empty
            If FSfontParts.Length > 2 Then
                If FSfontParts(2) = "Bold" Or FSfontParts(2) = "Italic" Then
                    strStyles = FSfontParts(2)
                End If
            End If
            If FSfontParts.Length > 3 Then
                If FSfontParts(3) = "Bold" Or FSfontParts(3) = "Italic" Then
                    strStyles += FSfontParts(3)
                End If
            End If
            If strStyles = String.Empty Then
                strStyles = "Regular"
            End If

            Select Case strStyles
                Case "Bold"
                    If blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnItalic Then
                        fntStyle = FontStyle.Italic
                    ElseIf blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    End If
                Case "Italic"
                    If blnItalic Then
                        fntStyle = FontStyle.Italic
                    ElseIf blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    End If
                Case "BoldItalic"
                    If blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    ElseIf blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnItalic Then
                        fntStyle = FontStyle.Italic
                    End If
                Case "Regular"
                    If blnRegular Then
                        fntStyle = FontStyle.Regular
                    ElseIf blnBold Then
                        fntStyle = FontStyle.Bold
                    ElseIf blnItalic Then
                        fntStyle = FontStyle.Italic
                    ElseIf blnBoldItalic Then
                        fntStyle = FontStyle.Bold Or FontStyle.Italic
                    End If


            End Select

            CatchFontError()
            Try
                fntReturn = New Font(strName, sngSize, fntStyle, graphUnit, bytStyles, charSet)
                Return True
            Catch oException As Exception
                Return False
            End Try
        Catch oException As Exception
            Return False
        End Try
    End Function


    'precondition: system font collection populated
    'postcondition: string containing font name
    Public Function GetFullStyleSansSerifFont() As String
        Try

            'In order of desirability if one does not exist on machine, check the next one
            'Arial is Excellent
            'Verdana is good
            'Tahoma is Ok
            'Lucida Sans is OK
            'Futura is Poor (Wows and sells like a grand piano - The Letters G an K probably. The NET SDK Docs admit to not even Having it with install)
            'Trebuchet MS is Poor (It can't handle freaking Carriage Returns in text.)
            'Common Sense - Default System font according to MS - Microsoft sans serif

            Dim strFontName As String = String.Empty
            Dim objFamily As FontFamily

            strFontName = "Arial"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            strFontName = "Verdana"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            strFontName = "Tahoma"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            strFontName = "Lucida Sans"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            strFontName = "Futura"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            strFontName = "Trebuchet MS"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            strFontName = "Microsoft Sans Serif"
            If FontNameExists(strFontName) AndAlso IsFontFullStyle(strFontName) Then
                Return strFontName
            End If

            MessageBox.Show("No common sans serif font (Verdana, Arial, Tahoma, Lucida Sans, Futura, Trebuchet MS, Micrsoft Sans Serif) could be found on your system. The first available font in your font collection will be used instead.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            For Each objFamily In FontFamily.Families
                If IsFontFullStyle(objFamily.Name) Then
                    Return objFamily.Name
                End If
            Next

            Return Nothing
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'precondition: font size is passed
    'postcondition: an ideal generic font is returned
    Public Function GetGenericFont(ByVal sngSize As Single) As Font
        Try
            CatchFontError()
            Dim objFont As Font
            objFont = New Font(FontFamily.GenericSansSerif, sngSize)
            Return objFont
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'precondition: string containing font name is passed
    'postcondition: boolean based on whether font contains all 4 styles or can be synthesized
    Public Function IsFontFullStyle(ByVal strFontName As String) As Boolean
        Try

            Dim objFamily As FontFamily
            Dim blnRegular As Boolean
            Dim blnBold As Boolean
            Dim blnItalic As Boolean
            Dim blnBoldItalic As Boolean

            For Each objFamily In FontFamily.Families
                If objFamily.Name = strFontName Then

                    If objFamily.IsStyleAvailable(FontStyle.Regular) Then
                        blnRegular = True
                    End If

                    If objFamily.IsStyleAvailable(FontStyle.Bold) Then
                        blnBold = True
                    End If

                    If objFamily.IsStyleAvailable(FontStyle.Italic) Then
                        blnItalic = True
                    End If

                    If objFamily.IsStyleAvailable(FontStyle.Italic Or FontStyle.Bold) Then
                        blnBoldItalic = True
                    End If

                    Exit For
                End If
            Next

            If blnRegular And blnBold And blnItalic And blnBoldItalic Then
                Return True
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try

    End Function

    '-------------------------------------------------------------------------
    '''''''''''''''''''''''''''''''''''''''COLOR METHODS      '
    '-------------------------------------------------------------------------

    'PRECONDITION: A COLOR IS PASSED
    'POSTCONDITION: SIMPLISTIC COLOR STRING IS RETURNED
    Public Function GetStringFromColor(ByVal objColor As Color) As String
        Try
            Dim intLength As Integer
            Dim intStart As Integer

            Dim strTemp As String = objColor.ToString
            intStart = strTemp.IndexOf("[") + 1
            intLength = strTemp.IndexOf("]") - intStart
            Return strTemp.Substring(intStart, intLength)
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'PRECONDITION: SIMPLISTIC COLOR STRIING IS PASSED
    'POSTCONDITION: A COLOR OBJECT IS RETURNED
    Public Function GetColorFromString(ByVal strColor As String) As Color
        Try
            Dim intBlue As Integer
            Dim strBlue As String

            Dim intAlpha As Integer
            Dim strAlpha As String

            Dim intRed As Integer
            Dim strRed As String

            Dim intGreen As Integer
            Dim strGreen As String

            If strColor.Substring(0, 2) = "A=" Then

                Dim intCounter As Integer = 0
                Dim intLength As Integer = 0

                Dim arItems() As String = strColor.Split(CChar(","))

                For intCounter = 0 To arItems.Length - 1
                    Dim arValues() As String = arItems(intCounter).Split(CChar("="))
                    Select Case intCounter
                        Case 0
                            intAlpha = Integer.Parse(arValues(1))
                            If intAlpha < 0 Or intAlpha > 255 Then
                                intAlpha = 0
                            End If
                        Case 1
                            intGreen = Integer.Parse(arValues(1))
                            If intGreen < 0 Or intGreen > 255 Then
                                intGreen = 0
                            End If
                        Case 2
                            intRed = Integer.Parse(arValues(1))
                            If intRed < 0 Or intRed > 255 Then
                                intRed = 0
                            End If
                        Case 3
                            intBlue = Integer.Parse(arValues(1))
                            If intBlue < 0 Or intBlue > 255 Then
                                intBlue = 0
                            End If
                    End Select
                Next

                Return Color.FromArgb(intAlpha, intGreen, intRed, intBlue)
            Else
                Return Color.FromName(strColor)
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: A COLOR IS PASSED
    'POSTCONDITION: THE MOST CONCISE COLOR ( SANS NAME AND KNOWN COLORS )STRING IS RETURNED
    Public Function GetShortColorString(ByVal strValue As String) As String
        Try
            If strValue.StartsWith("Color") Then
                Dim intLength As Integer
                Dim intStart As Integer

                intStart = strValue.IndexOf("[") + 1
                intLength = strValue.IndexOf("]") - intStart

                Dim strNew As String = strValue.Substring(intStart, intLength)

                Return strNew
            Else
                Return strValue
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        Finally

        End Try

    End Function

    'PRECONDITION: SIMPLISTIC COLOR STRING IS PASSED
    'POSTCONDITION: BOOLEAN IS RETURNED 
    Public Function IsValidColor(ByVal strColor As String) As Boolean
        Try
            Dim intBlue As Integer
            Dim strBlue As String

            Dim intAlpha As Integer
            Dim strAlpha As String

            Dim intRed As Integer
            Dim strRed As String

            Dim intGreen As Integer
            Dim strGreen As String


            If strColor.Substring(0, 2) = "A=" Then

                Dim intCounter As Integer = 0
                Dim intLength As Integer = 0

                Dim arItems() As String = strColor.Split(CChar(","))

                For intCounter = 0 To arItems.Length - 1
                    Dim arValues() As String = arItems(intCounter).Split(CChar("="))
                    Select Case intCounter
                        Case 0
                            intAlpha = Integer.Parse(arValues(1))
                        Case 1
                            intGreen = Integer.Parse(arValues(1))
                        Case 2
                            intRed = Integer.Parse(arValues(1))
                        Case 3
                            intBlue = Integer.Parse(arValues(1))
                    End Select
                Next

                Dim colorThrowAway As Color = Color.FromArgb(intAlpha, intGreen, intRed, intBlue)
            Else
                If Not Color.FromName(strColor).IsKnownColor Then Return False
            End If
            Return True
        Catch oException As Exception
            Return False
        End Try
    End Function

    'PRECONDITION: A STRING IS PASSED
    'POSTCONDITION: RETURNS A SINGLE VALUE 
    Public Function GetLocalSingle(ByVal strNumber As String) As Single
        Try

            Dim strDecimal As String

            strDecimal = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

            If strNumber.IndexOf(",") > 0 Then
                strNumber = strNumber.Replace(",", strDecimal)
            Else

                If strNumber.IndexOf(".") > 0 Then
                    strNumber = strNumber.Replace(".", strDecimal)
                End If

            End If


            Return CSng(strNumber)
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: A STRING IS PASSED
    'POSTCONDITION:  A BOOLEAN IS RETURNED 
    Public Function IsValidSingleString(ByVal strSingle As String) As Boolean
        Try
            Dim sngTemp As Single = 0.0F
            sngTemp = Single.Parse(strSingle)
            Return True
        Catch oException As Exception
            Return False
        End Try
    End Function

    '-------------------------------------------------------------------------
    '''''''''''''''''''''''''''''''''''''''''STRING METRIC METHODS          '
    '-------------------------------------------------------------------------

    'PRECONDITION: STRING, FONT OBJECT ARE PASSED
    'POSTCONDITION: RETURNS INT WHICH RETPRESENTS HEIGHT OF STRING GIVEN SPECIFIED FONT 
    Public Function GetSingleLineStringHeight(ByVal strText As String, ByVal objFont As Font) As Integer
        Try
            Dim g As Graphics = MStartUp.Workspace.Graphics
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            Return CInt(g.MeasureString(strText, objFont).Height)
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: STRING, FONT OBJECT ARE PASSED
    'POSTCONDITION: RETURNS INT WHICH RETPRESENTS HEIGHT OF STRING GIVEN SPECIFIED FONT 
    Public Function GetMultiLineStringHeight(ByVal strText As String, ByVal objFont As Font, ByVal sngWidth As Single) As Integer
        Try
            Dim intWidth As Integer = 0
            Dim intHeight As Integer = 0

            Dim g As Graphics

            Dim strFormat As System.Drawing.StringFormat = StringFormat.GenericDefault

            intWidth = CInt(sngWidth)

            g = MStartUp.Workspace.Graphics
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            With g.MeasureString(strText, objFont, intWidth, strFormat)
                Dim sngDescent As Single = CSng(.Height * 0.04)
                intHeight = CInt(.Height + sngDescent)
            End With

            strFormat.Dispose()

            Return intHeight

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: STRING, FONT OBJECT ARE PASSED
    'POSTCONDITION: RETURNS INT WHICH RETPRESENTS HEIGHT OF MULTILINE STRING GIVEN SPECIFIED FONT 
    Public Function GetStringHeight(ByVal strText As String, ByVal objFont As Font, _
    ByVal intWidth As Integer) As Integer
        Try
            Dim g As Graphics
            Dim strFormat As StringFormat = StringFormat.GenericDefault
            Dim intHeight As Integer = 0

            g = MStartUp.Workspace.Graphics
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            intHeight = CInt(g.MeasureString(strText, objFont, intWidth, strFormat).Height)
            strFormat.Dispose()

            Return intHeight

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: STRING, FONT OBJECT ARE PASSED
    'POSTCONDITION: RETURNS INT WHICH RETPRESENTS WIDTH OF STRING GIVEN SPECIFIED FONT 
    Public Function GetStringWidth(ByVal strText As String, ByVal objFont As Font) As Integer
        Try
            Dim g As Graphics
            Dim strFormat As StringFormat = StringFormat.GenericDefault
            Dim pntOrigin As New PointF(0, 0)
            strFormat.Alignment = StringAlignment.Near
            strFormat.LineAlignment = StringAlignment.Near

            g = MStartUp.Workspace.Graphics
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            With g.MeasureString(strText, objFont, pntOrigin, strFormat)
                strFormat.Dispose()
                Dim sngWidthAdd As Single = CSng(.Width * 0.16)
                Return CInt(.Width + sngWidthAdd)
            End With
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: STRING, FONT OBJECT ARE PASSED
    'POSTCONDITION: RETURNS INT WHICH RETPRESENTS WIDTH OF STRING GIVEN SPECIFIED FONT 
    Public Function GetExactStringWidth(ByVal strText As String, ByVal objFont As Font) As Integer
        Try
            Dim g As Graphics
            Dim strFormat As StringFormat = StringFormat.GenericDefault
            Dim pntOrigin As New PointF(0, 0)
            strFormat.Alignment = StringAlignment.Near
            strFormat.LineAlignment = StringAlignment.Near

            g = MStartUp.Workspace.Graphics
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            With g.MeasureString(strText, objFont, pntOrigin, strFormat)
                strFormat.Dispose()
                Return CInt(.Width)
            End With
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    '-------------------------------------------------------------------------
    '''''''''''''''''''''''''''''''CONTENT STYLE METHODS                     '
    '-------------------------------------------------------------------------

    'PRECONDITION: A NUMBER IS PASSED ALONG WITH THE CURRENT NUMBERING STYLE AS WELL AS THE ELEMENT
    'POSTCONDITION: THE DESIRED NUMBERING STYLE IS RETURNED
    Public Function GetElementNumbering(ByVal strNumber As String, ByVal strStyle As String) As String
        Try

            If strStyle = "Numeric" Then
                Return strNumber
            Else
                Dim strLetter As String = String.Empty
                Select Case strNumber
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
                    strNumber = strLetter.ToLower()
                Else
                    If strStyle = "Upper Case" Then
                        strNumber = strLetter
                    End If
                End If

                Return strNumber
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'PRECONDITION: AN INTEGER IS PASSED ALONG WITH THE CURRENT CONTENT STYLE AS WELL AS THE MC ELEMENT
    'POSTCONDITION: THE DESIRED NUMBERING STYLE IS RETURNED
    Public Function GetMCElementNumbering(ByVal intNumber As Integer, ByVal strStyle As String, _
    ByVal objMCLettering As CMCAlternateLettering) As String
        Try
            If strStyle = "Numeric" Then
                Return intNumber.ToString
            Else
                Dim strLetter As String = String.Empty

                If objMCLettering.Style = "Alternate 1" Or objMCLettering.Style = "Alternate 2" _
                Or objMCLettering.Style = "Alternate 3" Then
                    If objMCLettering.EvenItem Then
                        intNumber = intNumber + objMCLettering.MaxItems
                    End If

                End If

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
                    Case Else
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
                    strLetter = strLetter.ToLower()
                End If

                Return strLetter
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function
    'PRECONDITION: an integer is passed
    'POSTCONDITION: boolean is returned
    Public Function IsEvenNumber(ByVal intNumber As Integer) As Boolean
        Try
            If intNumber Mod 2D = 0 Then
                Return True
            Else
                Return False
            End If
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)

        End Try
    End Function

    'PRECONDITION: an integer is passed
    'POSTCONDITION: a string is returned
    Public Function GetAlternateStartLetter(ByVal intMaxMCItems As Integer) As String
        Try
            Select Case intMaxMCItems
                Case 1
                    Return "B"
                Case 2
                    Return "C"
                Case 3
                    Return "D"
                Case 4
                    Return "E"
                Case 5
                    Return "F"
                Case 6
                    Return "G"
                Case Else
                    Return Nothing
            End Select
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    '-------------------------------------------------------------------------
    '''''''''''''''''''''''''''''''MISC UTILITY SUBROUTINES                   '
    '-------------------------------------------------------------------------

    'PRECONDITION: A VALID TIMER OBJECT IS PASSED TO THIS SUBROUTINE 
    'POSTCONDITION: THE METHOD IS USED TO SET A BOOLEAN VARIABLES EQUAL TO TRUE WHICH STOPS 
    'THE CALLER IN ITS DO LOOP
    Public Sub OnTimedEvent(ByVal source As Object, ByVal e As ElapsedEventArgs)
        m_blnTimeElapsed = True
    End Sub

    'PRECONDITION: THE METHOD TAKES AN INTEGER CONTAINING THE NUMBER OF ITEMS PER GROUP
    'POSTCONDITION: THE NUMBER OF GROUPS IS RETURNED
    Public Function EvenDistribution(ByVal intValue As Integer, ByVal intDivisor As Integer) As Integer
        Try
            Dim intItemDivisor As Integer = 0

            intItemDivisor = intValue \ intDivisor

            If intItemDivisor * intDivisor < intValue Then
                intItemDivisor = intItemDivisor + 1
            End If

            Return intItemDivisor

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: FIELD STRING IS PASSED
    'POSTCONDITION: FIELD NUMBER IS RETURNED
    Public Function GetFieldNumber(ByVal strField As String) As Integer
        Try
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
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: NONE
    '
    'POSTCONDITION: RETURNS PRINTER CURRENTLY ASSIGNED TO THE APP
    Public Function GetPrinter() As String
        Try
            CheckPrinterSettings()
            Return MStartUp.Workspace.ApplicationSettings.PrinterSettings.PrinterName
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'precondition: NONE
    'postcondition: Verify that a valid printer is defined for the application
    Public Sub CheckPrinterSettings()
        Try
            If Not PrinterInstalled() Then
                MStartUp.Workspace.ApplicationSettings.PrinterSettings.PrinterName() = String.Empty
                Exit Sub
            End If

            Dim strPrinterToUse As String = String.Empty
            FixFPUa()
            Dim objPrintDoc As PrintDocument = New PrintDocument()

            Try
                ZallaLor.PrintAdjust.FixPrinterSettings(objPrintDoc.PrinterSettings)
            Catch oException As Exception
                'I beleive there has been an issue reported in being denied
                'write access to the user profile when using the PrintAdjust API.
                'The DEVMode data for an Arial page object would be written 
                'to the user profile enabling the settings. We have not experienced
                'this issue ourselves to date. It seems to be related to Windows 9x.
            End Try

            'First, set the printer to the system
            If MStartUp.Workspace.ApplicationSettings.PrinterSettings.PrinterName() = String.Empty Then
                'If there's no printer set in the tinyworld settings
                'Then just take the Windows default
                strPrinterToUse = objPrintDoc.PrinterSettings.PrinterName()
            Else
                'TinyWorld has a printer that is chosen, let's see if it is still installed,
                Dim Found As Boolean = False
                Dim strPrinter As String
                For Each strPrinter In PrinterSettings.InstalledPrinters
                    If (strPrinter = MStartUp.Workspace.ApplicationSettings.PrinterSettings.PrinterName) Then
                        strPrinterToUse = MStartUp.Workspace.ApplicationSettings.PrinterSettings.PrinterName
                        Found = True
                        Exit For
                    End If
                Next

                If (Not Found) Then
                    'The TinyWorld printer is not installed on this
                    'machine, find a good system printer instead.
                    strPrinterToUse = objPrintDoc.PrinterSettings.PrinterName()

                End If

            End If

            'Now verify the system printer setting is ok, 

            Dim intHeight As Integer

            Try
                intHeight = objPrintDoc.DefaultPageSettings.Bounds.Height
            Catch oException As Exception
                strPrinterToUse = String.Empty
            End Try

            'Save the Current Printer Settings into the workspace
            MStartUp.Workspace.ApplicationSettings.PrinterSettings.PrinterName = strPrinterToUse
            FixFPUa()

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Sub

    'PRECONDITION: NONE
    'POSTCONTITION: RETURNS A BOOLEAN WHICH INDICATES WHETHER OR NOT THERE IS A PRINTER INSTALLED
    Public Function PrinterInstalled() As Boolean
        Try
            Try
                If PrinterSettings.InstalledPrinters.Count > 0 Then
                    Return True
                Else
                    Return False
                End If
            Catch oException As Exception
                Return False
            End Try

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function
    'precondition : A string is passed
    'postcondition : A boolean value is returned 
    Public Function GetBooleanFromYesNo(ByVal strYesNo As String) As Boolean
        Try
            Select Case strYesNo
                Case "Yes"
                    Return True
                Case "No"
                    Return False
                Case Else
                    Return True
            End Select
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function


    'PRECONDITION: A EVENTARG IS PASSED
    'POSTCONTITION: ENSURE THAT THE ENTRY IS A NUMBER
    Public Function HandleKeyPress(ByVal e As KeyPressEventArgs) As Boolean
        Try
            If Not Char.IsDigit(e.KeyChar) Then
                If Char.IsControl(e.KeyChar) OrElse Char.IsNumber(e.KeyChar) Then
                    'don't do anything -- let the key press through
                Else
                    Return True
                End If
            End If

            Return False
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'precondition : A string is passed to check
    'postcondition : Returns true or false
    Public Function PreSpellCheck(ByVal strTextToBePreChecked As String) As Boolean

        Dim objBadWord As BadWord

        Try
            MStartUp.Workspace.SpellChecker.Check(strTextToBePreChecked)
            MStartUp.Workspace.SpellChecker.SetPosition(0)
            objBadWord = MStartUp.Workspace.SpellChecker.NextBadWord()

            If objBadWord Is Nothing Then
                Return False
            Else
                Return True
            End If

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try

    End Function

    'precondition : A string is passed
    'postcondition : A string is passed back along with a boolean flag 
    Public Sub SpellCheckItem(ByRef strTextToBeChecked As String, ByRef blnSpellCheckCanceled As Boolean)
        Try
            Dim objSpellCheck As FSpellCheck = New FSpellCheck(strTextToBeChecked)
            Dim dlgReturnValue As DialogResult
            dlgReturnValue = objSpellCheck.ShowDialog()

            If dlgReturnValue = DialogResult.Cancel Then
                blnSpellCheckCanceled = True
            Else
                If objSpellCheck.CheckedText.Trim() <> String.Empty Then
                    strTextToBeChecked = objSpellCheck.CheckedText
                End If
            End If

            objSpellCheck.Dispose()
            objSpellCheck = Nothing
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Sub

    'precondition : an image is passed
    'postcondition : a bitmap is returned
    Public Function ImageToBitmap(ByVal objImage As Image) As Bitmap
        Try
            Dim intWidth As Integer
            Dim intHeight As Integer

            Dim objBitmap As Bitmap
            Dim txtTextBox As New TextBox
            Dim g As Graphics = txtTextBox.CreateGraphics()

            'don't size to 100% resolution - bitmap retains image at natural resolution
            intWidth = CInt(g.DpiX * objImage.Width / objImage.HorizontalResolution)
            intHeight = CInt(g.DpiY * objImage.Height / objImage.VerticalResolution)

            objBitmap = New Bitmap(intWidth, intHeight, g)
            g.Dispose()
            txtTextBox.Dispose()
            g = Graphics.FromImage(objBitmap)
            ' 'Clear' option for transparent formats like GIF and PNG
            g.Clear(Color.White)
            g.DrawImage(objImage, 0, 0, intWidth, intHeight)
            g.Dispose()
            Return objBitmap
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: two integers are passed
    'POSTCONDITION: an array containing the randomized numbers is returned
    Public Function RandomizeNumbers(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer()
        Try
            Dim objRandom As New System.Random()
            Dim intLoopCounter As Integer = 0
            Dim intRandomNumber As Integer = 0
            Dim intDifference As Integer = maxValue - minValue + 1
            Dim intLoopControl As Integer = maxValue - minValue + 1
            Dim arNumbers(intDifference - 1) As Integer

            Dim lstNumbers As New ListBox
            For intLoopCounter = minValue To maxValue
                lstNumbers.Items.Add(intLoopCounter)
            Next

            For intLoopCounter = 0 To intLoopControl - 1
                intRandomNumber = objRandom.Next(intDifference)
                arNumbers(intLoopCounter) = CInt(lstNumbers.Items.Item(intRandomNumber))
                lstNumbers.Items.RemoveAt(intRandomNumber)
                intDifference = intDifference - 1
            Next

            Return arNumbers
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'precondition: listbox is passed
    'postcondition: randomized listbox is returned
    Public Function RandomizeObjects(ByVal objList As ListBox) As ListBox
        Try
            Dim objRandom As New System.Random()
            Dim intRandomNumber As Integer = 0
            Dim intLoopCounter As Integer = 0
            Dim intDifference As Integer = objList.Items.Count

            Dim listRandom As New ListBox

            For intLoopCounter = 0 To objList.Items.Count - 1
                intRandomNumber = objRandom.Next(intDifference)
                listRandom.Items.Add(objList.Items.Item(intRandomNumber))
                objList.Items.RemoveAt(intRandomNumber)
                intDifference = intDifference - 1
            Next

            Return listRandom
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    Public Function MetafileToBitmap(ByVal mf As Imaging.Metafile) As Bitmap
        Try
            Dim intWidth As Integer
            Dim intHeight As Integer
            Dim bmpReturn As Bitmap
            Dim txtTextBox As New TextBox
            Dim g As Graphics = txtTextBox.CreateGraphics()

            'don't size to 100% resolution - bitmap retains image at natural resolution
            intWidth = CInt(g.DpiX * mf.Width / mf.HorizontalResolution)
            intHeight = CInt(g.DpiY * mf.Height / mf.VerticalResolution)

            bmpReturn = New Bitmap(intWidth, intHeight, g)
            g.Dispose()
            txtTextBox.Dispose()
            g = Graphics.FromImage(bmpReturn)
            g.DrawImage(mf, 0, 0, intWidth, intHeight)
            g.Dispose()
            Return bmpReturn
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
            Return Nothing
        End Try
    End Function

    'PRECONDITION: AN XML TEXTWRITER IS PASSED ALONG WITH THE ASSOCIATED IMAGE
    'POSTCONDITION: THE XML TEXTWRITER IS UPDATED
    Public Sub ImageToXML(ByVal img As Image, ByRef objXMLTextWriter As XmlTextWriter)
        Try
            Dim bmpImage As Bitmap = ImageToBitmap(img)
            Dim fs As New MemoryStream

            'Use bitmap to save image without file to apply resolution to image
            bmpImage.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
            fs.Position = 0
            Dim numBytes As Integer = 0
            Dim bufferSize As Integer = 10000000
            Dim buffer(bufferSize) As Byte

            ' http://support.microsoft.com/kb/320726
            ' (But we don't use XMLEncoder.)

            numBytes = fs.Read(buffer, 0, bufferSize)

            Do While numBytes > 0
                objXMLTextWriter.WriteBase64(buffer, 0, numBytes)
                numBytes = fs.Read(buffer, 0, bufferSize)
            Loop

            fs.Close()
            bmpImage.Dispose()
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Sub

    'PRECONDITION: A BASE-64 BINARY STRING CONTAINING IMAGE DATA IS PASSED
    'POSTCONDITION: AN IMAGE IS RETURNED
    Public Function ImageFromXML(ByVal strImage As String) As Image
        Try
            Dim strXML As String

            'Wrap the image data in a root element
            strXML = "<ROOT>" & strImage & "</ROOT>"

            ' Construct an in-memory XmlTextReader object.
            Dim objXMLTextReader As New XmlTextReader(New StringReader(strXML))

            ' Create MemoryStream object to hold the image data.
            Dim msImageData As New MemoryStream

            Dim intNumBytes As Integer = 0
            Dim intBufferSize As Integer = 10000000
            Dim bytBuffer(intBufferSize) As Byte

            ' Move to the image data, which is the start of the image's BASE-64 data.
            objXMLTextReader.Read()

            ' Read the BASE-64 data into the buffer.
            intNumBytes = objXMLTextReader.ReadBase64(bytBuffer, 0, intBufferSize)
            Do While intNumBytes > 0
                msImageData.Write(bytBuffer, 0, intNumBytes)
                intNumBytes = objXMLTextReader.ReadBase64(bytBuffer, 0, intBufferSize)
            Loop
            Dim imaTemp As Image = Nothing

            If msImageData.Length > 0 Then
                msImageData.Position = 0
                Try
                    imaTemp = New Bitmap(msImageData)
                Catch oException As Exception
                    MessageBox.Show("Picture could not be opened.", "TalneRix", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If

            objXMLTextReader.Close()
            objXMLTextReader = Nothing
            Return imaTemp
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: An IMAGE is PASSED
    'POSTCONDITION: A RESIZED THUMBNAIL IMAGE IS RETURNED
    Public Function ImageToThumbnail(ByVal img As Image, ByVal intTargetWidth As Integer, _
    ByVal intTargetHeight As Integer) As Image
        Try
            Dim intOrigHeight As Single = 0.0F
            Dim intOrigWidth As Single = 0.0F
            Dim sngPercentOrig As Single = 0.0F
            Dim intNewWidth As Integer
            Dim intNewHeight As Integer
            Dim objSizeNew As Size
            Dim sngPercentage As Single = 0.0F
            Dim objReturnImage As Image

            intOrigHeight = img.Size.Height()
            intOrigWidth = img.Size.Width()

            If intOrigHeight > intOrigWidth Then
                sngPercentOrig = intTargetHeight / intOrigHeight
            Else
                sngPercentOrig = intTargetWidth / intOrigWidth
            End If

            intNewWidth = CInt(intOrigWidth * sngPercentOrig)
            intNewHeight = CInt(intOrigHeight * sngPercentOrig)

            objSizeNew = New Size(intNewWidth, intNewHeight)

            If objSizeNew.Height > intTargetHeight Then
                intNewHeight = objSizeNew.Height
                intNewWidth = objSizeNew.Width
                sngPercentOrig = CSng(intTargetHeight / objSizeNew.Height)
                objSizeNew = New Size(CInt(intNewWidth * sngPercentOrig), CInt(intNewHeight * sngPercentOrig))
            End If

            Dim bmpNew As Bitmap = New Bitmap(img, objSizeNew)

            objReturnImage = bmpNew
            bmpNew = Nothing

            Return objReturnImage

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: AN IMAGE IS PASSED
    'POSTCONDITION: A RESIZED IMAGE IS RETURNED
    Public Function ImageReduceWidth(ByVal img As Image, ByVal intTargetWidth As Integer) _
    As Image
        Try
            Dim intOrigHeight As Single = 0.0F
            Dim intOrigWidth As Single = 0.0F
            Dim sngPercentOrig As Single = 0.0F
            Dim intNewWidth As Integer
            Dim intNewHeight As Integer

            Dim objSizeNew As Size
            Dim sngPercentage As Single = 0.0F

            Dim objReturnImage As Image

            intOrigHeight = img.Size.Height()
            intOrigWidth = img.Size.Width()
            sngPercentOrig = intTargetWidth / intOrigWidth

            intNewWidth = CInt(intOrigWidth * sngPercentOrig)
            intNewHeight = CInt(intOrigHeight * sngPercentOrig)
            objSizeNew = New Size(intNewWidth, intNewHeight)

            Dim bmpNew As Bitmap = New Bitmap(img, objSizeNew)

            objReturnImage = bmpNew
            bmpNew = Nothing

            Return objReturnImage
        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function

    'PRECONDITION: A PAPER SIZE STRING IS PROVIDED
    'POSTCONDITION: A BOOLEAN IS RETURNED
    Public Function PaperSizeExists(ByVal strPaperName As String, ByVal objPrintDoc As PrintDocument) As Boolean
        Try
            Dim blnExists As Boolean = False

            Dim objPaperSize As PaperSize

            For Each objPaperSize In objPrintDoc.PrinterSettings.PaperSizes
                If (objPaperSize.PaperName = strPaperName) Then
                    Return True
                End If
            Next

        Catch oException As Exception
            MExceptionHandler.HandleException(m_strModuleName, oException)
        End Try
    End Function


    '---------------------------------------------------------------------------------------
    ' Procedure : EncryptString
    ' Date      : 9/17/06
    ' Purpose   : Use Rijndael cryptographer to encrypt string.
    '---------------------------------------------------------------------------------------
    '
    Public Function EncryptString(ByVal InputString As String) As String
        Try
            Dim rc2 As New RijndaelManaged
            Dim md5 As New MD5CryptoServiceProvider
            Dim sha1 As New SHA1CryptoServiceProvider
            Dim byteInput() As Byte = Encoding.UTF8.GetBytes(InputString)
            rc2.Key = md5.ComputeHash(mRC2Key)
            rc2.IV = md5.ComputeHash(mRC2IV)
            rc2.Mode = CipherMode.CBC
            Dim ms As New System.IO.MemoryStream
            Dim encStream As New CryptoStream(ms, rc2.CreateEncryptor, _
                    CryptoStreamMode.Write)
            encStream.Write(byteInput, 0, byteInput.Length)
            encStream.FlushFinalBlock()
            Dim sb As New StringBuilder
            Dim byteOut() As Byte = ms.ToArray
            Dim I As Integer
            For I = 0 To UBound(byteOut)
                sb.AppendFormat("{0:X2}", byteOut(I))
            Next
            Return sb.ToString
        Catch oException As Exception
            MessageBox.Show(oException.ToString())
            Return Nothing
        End Try
    End Function
    '---------------------------------------------------------------------------------------
    ' Procedure : DecryptString
    ' Date      : 9/17/06
    ' Purpose   : Use Rijndael cryptographer to decrypt string.
    '---------------------------------------------------------------------------------------
    '
    Public Function DecryptString(ByVal InputString As String) As String

        Try

            Dim rc2 As New RijndaelManaged
            Dim md5 As New MD5CryptoServiceProvider
            rc2.Key = md5.ComputeHash(mRC2Key)
            rc2.IV = md5.ComputeHash(mRC2IV)
            rc2.Mode = CipherMode.CBC
            Dim byteInput(CInt(InputString.Length / 2) - 1) As Byte
            Dim I As Integer
            Dim Val As Integer
            For I = 0 To CInt(InputString.Length / 2) - 1
                Try
                    Val = Convert.ToInt32(InputString.Substring(I * 2, 2), 16)
                    byteInput(I) = 0
                    byteInput(I) = Convert.ToByte(Val)
                Catch oException As Exception
                    Return "Failed"
                End Try

            Next
            Dim ms As New MemoryStream
            Dim decStream As New CryptoStream(ms, rc2.CreateDecryptor, _
                    CryptoStreamMode.Write)
            decStream.Write(byteInput, 0, byteInput.Length)
            decStream.FlushFinalBlock()
            Dim sb As New StringBuilder
            Dim byteOut() As Byte = ms.ToArray
            For I = 0 To UBound(byteOut)
                sb.Append(Chr(byteOut(I)))
            Next
            Return sb.ToString
        Catch oException As Exception
            MessageBox.Show(oException.ToString())
            Return Nothing
        End Try
    End Function
    '---------------------------------------------------------------------------------------
    ' Procedure : GetElapsedEvaluationDays
    ' Date      : 9/17/06
    ' Purpose   : This Function gets the current and install date from the registry 
    '           of this software.
    '---------------------------------------------------------------------------------------
    '
    Public Function GetElapsedEvaluationDays() As Integer
        Try

            Dim Reg As RegistryKey
            Dim RetDate As String
            Dim MD As Integer = 0
            Reg = Registry.CurrentUser.OpenSubKey("Software\\MDSI Net32", True)
            If Reg Is Nothing Then
                Reg = Registry.CurrentUser.CreateSubKey("Software\\MDSI Net32")
            End If
            RetDate = Reg.GetValue("AudioSrv")
            If RetDate Is Nothing Then
                RetDate = Now.ToShortDateString()
                RetDate = EncryptString(RetDate)
                Reg.SetValue("AudioSrv", RetDate)
            Else
                RetDate = DecryptString(RetDate)
                If RetDate = "Failed" Then
                    'Corrupted Entry Invalid Entry Point 
                    Return 71
                End If
                Dim Decoded As Date
                Try
                    Decoded = Date.Parse(RetDate)
                Catch oException As Exception
                    'Corrupted Entry Bad secondary Encryption 
                    Return 72
                End Try
                'Changed to now > Decoded because date stays same until next day but now keeps time
                If Now() < Decoded Then
                    Return 73
                End If
                RetDate = Now.ToShortDateString()
                RetDate = EncryptString(RetDate)
                Reg.SetValue("AudioSrv", RetDate)

            End If
            Dim EvalFilePath As String = System.Windows.Forms.Application.StartupPath + "\TalneRixExtension.sxf"
            If File.Exists(EvalFilePath) Then
                Dim fs As FileStream = File.Open(EvalFilePath, FileMode.Open)
                Dim ts As New StreamReader(fs)
                Dim FileString As String = ts.ReadToEnd()
                ts.Close()
                fs.Close()
                FileString = DecryptString(FileString)
                If FileString = "Failed" Then
                    'Corruption Bad entry point 
                    Return 74
                End If
                Dim Decoded As Date
                Try
                    Decoded = Date.Parse(FileString)
                Catch oException As Exception
                    'Corruption Bad secondary encrytion 
                    Return 75
                End Try
                MD = (Decoded - Date.Today).Days
                If MD < 0 Then
                    MD = 0
                End If
                Return (MD + 1000)
            End If
            'Reverted to original registry query 
            Reg = Registry.CurrentUser.OpenSubKey("Software\\MDSI Net32", True)
            If Reg Is Nothing Then
                Reg = Registry.CurrentUser.CreateSubKey("Software\\MDSI Net32")
            End If
            RetDate = Reg.GetValue("MFDriveSys")
            If RetDate Is Nothing Then
                RetDate = Now.ToShortDateString()
                RetDate = EncryptString(RetDate)
                Reg.SetValue("MFDriveSys", RetDate)
            End If
            Dim CheckDat As String
            Reg = Registry.CurrentUser.OpenSubKey("Software\\Microsoft\\VideoIP Host", True)
            If Reg Is Nothing Then
                Reg = Registry.CurrentUser.CreateSubKey("Software\\Microsoft\\VideoIP Host")
            End If
            CheckDat = Reg.GetValue("SystemRel")
            If CheckDat Is Nothing Then
                CheckDat = Now.ToShortDateString()
                CheckDat = EncryptString(CheckDat)
                Reg.SetValue("SystemRel", CheckDat)
            End If
            If RetDate <> CheckDat Then
                'Corruption 3rd Level Corruption
                Return 76

            End If
            RetDate = DecryptString(RetDate)
            If RetDate = "Failed" Then
                'Corruption entry point 
                Return 77
            End If

            Dim DecodeDate As Date

            Try
                DecodeDate = Date.Parse(RetDate)
            Catch oException As Exception
                'Corruption Bad secondary Encryption 
                Return 78
            End Try
            MD = (Now - DecodeDate).Days
            Return MD
        Catch oException As Exception

            MessageBox.Show(oException.ToString())
        End Try
    End Function
    ' Process.Start(url) finds no program for a web address under Mono; there xdg-open hands it
    ' to the browser.
    Public Sub OpenWebPage(ByVal strUrl As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", strUrl)
        Else
            System.Diagnostics.Process.Start(strUrl)
        End If
    End Sub
    'precondition: NONE
    'postcondition : MaskData to be able to catch FONT error

    Public Sub FixFPUa()
        _controlfp(-5, 8388639)

    End Sub

End Module
End Namespace
