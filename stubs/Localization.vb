' Stand-in for the message settings of the StrataFrame application framework
' (MicroFour.StrataFrame.UI.Localization and MicroFour.StrataFrame.Messaging), which can't be had here.

Namespace MicroFour.StrataFrame.Messaging

    Public Enum MessageKeyDataType
        XML
    End Enum

End Namespace

Namespace MicroFour.StrataFrame.UI

    Public NotInheritable Class Localization

        Public Shared Property MessageKeyType As Messaging.MessageKeyDataType
        Public Shared Property MessageLocaleID As Integer

        ''' <summary>
        ''' The locale id of the current UI culture; no application keeps a language of its own here.
        ''' </summary>
        Public Shared Function GetActiveLanguage(ByVal applicationKey As String) As Integer
            Return Globalization.CultureInfo.CurrentUICulture.LCID
        End Function

    End Class

End Namespace
