Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The strings of the project's Resources.resx, read through one ResourceManager.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private ReadOnly resourceMan As New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property LabelVersion() As String
            Get
                Return resourceMan.GetString("LabelVersion", Global.System.Globalization.CultureInfo.CurrentUICulture)
            End Get
        End Property

        Friend ReadOnly Property TitleEvaluation() As String
            Get
                Return resourceMan.GetString("TitleEvaluation", Global.System.Globalization.CultureInfo.CurrentUICulture)
            End Get
        End Property

    End Module

End Namespace
