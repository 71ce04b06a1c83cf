' Stand-in for the label control of the Infragistics WinForms suite, written from the calls that
' 002 makes: a Label with an Appearance. Not the maker's code.
Imports System.Windows.Forms

Namespace Infragistics.Win.Misc

    Public Class UltraLabel
        Inherits Label

        Public Property Appearance As New Appearance
    End Class

End Namespace
