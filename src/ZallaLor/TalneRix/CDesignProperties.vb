' Holds one editable Note string for the design view, with Category and Description attributes
' that property browsers such as the Windows Forms PropertyGrid use to group and describe it.
Namespace ZallaLor.TalneRix

    ''' <summary>
    ''' Holds design related details for a Test.
    ''' </summary>
    Public Class CDesignProperties

        Private _nosettings As String = "Currently no settings."
        <System.ComponentModel.Category("Appearance"), _
         System.ComponentModel.Description("There are currently no settings for the design view.")> _
        Public Property Note() As String
            Get
                Return Me._nosettings
            End Get
            Set(ByVal Value As String)
                ' Any value is accepted, including Nothing, with no check.
                Me._nosettings = Value
            End Set
        End Property

    End Class

End Namespace
