' Stand-in for Jayrock.Json.JsonTextWriter: only the members 003_PelriRa calls,
' handing on to Newtonsoft.Json's writer.
Namespace Jayrock.Json

    Public Class JsonTextWriter

        Private ReadOnly m_Writer As Newtonsoft.Json.JsonTextWriter

        Public Sub New(ByVal output As System.IO.TextWriter)
            m_Writer = New Newtonsoft.Json.JsonTextWriter(output)
        End Sub

        Public Sub WriteStartArray()
            m_Writer.WriteStartArray()
        End Sub

        Public Sub WriteEndArray()
            m_Writer.WriteEndArray()
        End Sub

        Public Sub WriteStartObject()
            m_Writer.WriteStartObject()
        End Sub

        Public Sub WriteEndObject()
            m_Writer.WriteEndObject()
        End Sub

        Public Sub WriteMember(ByVal name As String)
            m_Writer.WritePropertyName(name)
        End Sub

        Public Sub WriteString(ByVal value As String)
            m_Writer.WriteValue(value)
        End Sub

        ' The number arrives as text and is written as it stands, once it is seen to be a number.
        Public Sub WriteNumber(ByVal value As String)
            Dim invariant As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
            m_Writer.WriteRawValue(Decimal.Parse(value, invariant).ToString(invariant))
        End Sub

        Public Sub Flush()
            m_Writer.Flush()
        End Sub

    End Class

End Namespace
