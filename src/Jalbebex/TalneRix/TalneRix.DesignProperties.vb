' Supplies one editable Note property, tagged with Category and Description attributes that a
' property grid reads to list it under Appearance with its help text; the backing field starts
' with a fixed message.
Imports System.ComponentModel
Namespace Jalbebex.TalneRix
  Public Class CDesignProperties
    Private m_strModuleName As String = "CDesignProperties"

    Private _nosettings As String = "Currently no settings."
    <Category("Appearance"), Description("There are currently no settings for the design view.")> _
    Public Property Note() As String
      Get
        Return Me._nosettings
      End Get
      Set(ByVal Value As String)
        Me._nosettings = Value
      End Set
    End Property

    Private _activityFont As Font
    Private _activityTextColor As Color = Color.Red


    Sub New()
      Try

      Catch ex As Exception
        HandleException(m_strModuleName, ex)
      End Try
    End Sub
  End Class
End Namespace
