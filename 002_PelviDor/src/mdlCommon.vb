''' <summary>
''' The number formats under the names frmMainQBLink.LinkedGridLayout.vb reads them; they are kept in mdlDecl.[Global].
''' A Class, so that these names do not hide the [Global] ones that clsProcs sets.
''' </summary>
Friend NotInheritable Class mdlCommon

    Public Shared ReadOnly Property CurrencyFormat As String
        Get
            Return mdlDecl.[Global].CurrencyFormat
        End Get
    End Property

    Public Shared ReadOnly Property NumberFormat As String
        Get
            Return mdlDecl.[Global].NumberFormat
        End Get
    End Property

End Class
