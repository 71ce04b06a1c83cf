' Stand-in for the accounting host's SDK library: the value wrappers. Each one reads and writes the
' text of one element of a record, in qbXML's text forms (dates yyyy-MM-dd, amounts 0.00,
' Booleans true/false, durations PT1H30M0S).

Namespace QBFC5Lib

    ''' <summary>
    ''' Each wrapper holds one XElement of a record: GetValue reads that element's text and the
    ''' interface's SetValue overwrites it, so the record's XML keeps whatever was last set. QBField
    ''' holds the element and shared helpers that parse numbers and dates in the invariant culture
    ''' and write amounts rounded to two places (1.5 gives "1.50"). Some classes serve two SDK
    ''' interfaces. For amounts and quantities only the written form differs. For dates and
    ''' date-times the only difference is whether the time is written.
    ''' </summary>
    Friend MustInherit Class QBField
        Implements IQBType

        Protected ReadOnly El As XElement

        Friend Sub New(ByVal el As XElement)
            Me.El = el
        End Sub

        Public Function GetAsString() As String Implements IQBType.GetAsString
            Return El.Value
        End Function

        Friend Shared Function Num(ByVal text As String) As Double
            Return Double.Parse(text, CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function Txt(ByVal value As Double) As String
            Return Math.Round(value, 2).ToString("0.00", CultureInfo.InvariantCulture)
        End Function

        Friend Shared Function DateOf(ByVal text As String) As Date
            Return Date.Parse(text, CultureInfo.InvariantCulture)
        End Function

    End Class

    Friend Class QBString
        Inherits QBField
        Implements IQBStringType, IQBIDType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Function GetValue() As String Implements IQBStringType.GetValue, IQBIDType.GetValue
            Return El.Value
        End Function

        Public Sub SetValue(ByVal value As String) Implements IQBStringType.SetValue, IQBIDType.SetValue
            El.Value = If(value, "")
        End Sub

    End Class

    Friend Class QBBool
        Inherits QBField
        Implements IQBBoolType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Function GetValue() As Boolean Implements IQBBoolType.GetValue
            Return El.Value.Trim.ToLower = "true" OrElse El.Value.Trim = "1"
        End Function

        Public Sub SetValue(ByVal value As Boolean) Implements IQBBoolType.SetValue
            El.Value = If(value, "true", "false")
        End Sub

    End Class

    Friend Class QBInt
        Inherits QBField
        Implements IQBIntType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Function GetValue() As Integer Implements IQBIntType.GetValue
            Return Integer.Parse(El.Value, CultureInfo.InvariantCulture)
        End Function

        Public Sub SetValue(ByVal value As Integer) Implements IQBIntType.SetValue
            El.Value = value.ToString(CultureInfo.InvariantCulture)
        End Sub

    End Class

    ''' <summary>Amounts (2 decimals) and quantities (as given).</summary>
    Friend Class QBNumber
        Inherits QBField
        Implements IQBAmountType, IQBQuantityType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Function GetValue() As Double Implements IQBAmountType.GetValue, IQBQuantityType.GetValue
            Return Num(El.Value)
        End Function

        Public Sub SetAmount(ByVal value As Double) Implements IQBAmountType.SetValue
            El.Value = Txt(value)
        End Sub

        Public Sub SetQuantity(ByVal value As Double) Implements IQBQuantityType.SetValue
            El.Value = value.ToString(CultureInfo.InvariantCulture)
        End Sub

    End Class

    ''' <summary>Dates (yyyy-MM-dd) and date-times (yyyy-MM-ddTHH:mm:ss).</summary>
    Friend Class QBDate
        Inherits QBField
        Implements IQBDateType, IQBDateTimeType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Function GetValue() As Date Implements IQBDateType.GetValue, IQBDateTimeType.GetValue
            Return DateOf(El.Value)
        End Function

        Public Sub SetDate(ByVal value As Date) Implements IQBDateType.SetValue
            El.Value = value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        End Sub

        Public Sub SetDateTime(ByVal value As Date) Implements IQBDateTimeType.SetValue
            El.Value = value.ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)
        End Sub

    End Class

    Friend Class QBDuration
        Inherits QBField
        Implements IQBDurationType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Sub GetValue(ByRef hours As Short, ByRef minutes As Short, ByRef seconds As Short, ByRef isNegative As Boolean) Implements IQBDurationType.GetValue
            Dim t As TimeSpan = Xml.XmlConvert.ToTimeSpan(El.Value)
            isNegative = t < TimeSpan.Zero
            t = t.Duration
            hours = CShort(Math.Floor(t.TotalHours))
            minutes = CShort(t.Minutes)
            seconds = CShort(t.Seconds)
        End Sub

        Public Sub SetValue(ByVal hours As Short, ByVal minutes As Short, ByVal seconds As Short, ByVal isNegative As Boolean) Implements IQBDurationType.SetValue
            El.Value = String.Format("{0}PT{1}H{2}M{3}S", If(isNegative, "-", ""), hours, minutes, seconds)
        End Sub

    End Class

    Friend Class QBEnum
        Inherits QBField
        Implements IQBENType

        Friend Sub New(ByVal el As XElement)
            MyBase.New(el)
        End Sub

        Public Function GetValue() As String Implements IQBENType.GetValue
            Return El.Value
        End Function

        ''' <summary>An enum member's name loses its lower-case prefix: asActiveOnly gives ActiveOnly.</summary>
        Public Sub SetValue(ByVal value As Object) Implements IQBENType.SetValue
            Dim s As String = value.ToString
            If TypeOf value Is [Enum] Then s = s.TrimStart("abcdefghijklmnopqrstuvwxyz".ToCharArray)
            El.Value = s
        End Sub

    End Class

End Namespace
