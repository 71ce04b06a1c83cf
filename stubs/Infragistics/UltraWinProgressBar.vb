' Stand-in for the progress bar of the Infragistics WinForms suite, written from the calls that 001
' makes: a ProgressBar with the look settings its designer sets. Not the maker's code.
Imports System.Windows.Forms

Namespace Infragistics.Win.UltraWinProgressBar

    Public Class UltraProgressBar
        Inherits ProgressBar

        Public Property BorderStyle As UIElementBorderStyle
        Public Property FillAppearance As New Appearance
    End Class

End Namespace
