' Replacement for LibBririvex.ctrlImpostaScansione, from the maker's control library, which can't be
' had: FormConfigura's designer creates two and sets these members, but never places them on the
' form, so they only keep their values.
Namespace LibBririvex

    Public Class ctrlImpostaScansione
        Inherits UserControl

        Public Enum EnumTipoInput
            Mouse
        End Enum

        Public Property IntervalloScansione As Integer
        Public Property TipoInput As EnumTipoInput
        Public Property UtilizzaClic As Boolean
        Public Property UtilizzaCursorePersonalizzato As Boolean
        Public Property VisualizzaControlloPerClic As Boolean

    End Class

End Namespace
