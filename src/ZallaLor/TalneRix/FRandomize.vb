' Declares a public class with no members, so it adds no behavior beyond Object.
Namespace ZallaLor.TalneRix
Public Class FRandomize

End Class
End Namespace
