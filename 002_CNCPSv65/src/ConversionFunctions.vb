Imports System.Globalization

''' <summary>
''' Converts between stored metric values and the units the user has chosen. Each Display function
''' turns a stored value into the value shown, and the matching Retrieve function applies the
''' inverse so that edited input can be stored again. Both read the global Settings on every call,
''' so a unit change takes effect immediately, and Settings must already exist. SetUpCellFormatting
''' fills the shared grid cell types with decimal places and the current culture's separators.
''' </summary>
Module ConversionFunctions

#Region "Unit Conversions"
    'Weight Conversions
    Public Function DisplayWeight(ByVal OrgVal As Single) As Single
        ' Stored weights are in kg: 100 kg displays as 220.5 lbs, and RetrieveWeight takes 220.5
        ' back to 100.
        If Settings.Metric Then
            Return OrgVal
        Else
            Return 2.205F * OrgVal
        End If
    End Function

    Public Function RetrieveWeight(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 2.205F
        End If
    End Function

    ''' <summary>
    ''' The leading space lets the unit be appended directly after a number.
    ''' </summary>
    Public Function kgORlbs() As String

        If Settings.Metric Then
            Return " kg"
        Else
            Return " lbs"
        End If

    End Function

    Public Function perkgORlb() As String
        If Settings.Metric Then
            Return "/kg"
        Else
            Return "/lb"
        End If
    End Function

    ''' <summary>
    ''' Per-weight values convert the opposite way: a price of 2.205 per kg displays as 1.0 per lb.
    ''' </summary>
    Public Function DisplayPerWeight(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 2.205F
        End If
    End Function

    Public Function RetrievePerWeight(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal * 2.205F
        End If
    End Function

    ''' <summary>
    ''' Tonnes to short tons: 10 displays as 11.023.
    ''' </summary>
    Public Function DisplayTon(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal * 1.1023F
        End If
    End Function

    Public Function RetrieveTon(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 1.1023F
        End If
    End Function

    ''' <summary>
    ''' Per-tonne values scale by 0.907, so 100 per tonne displays as 90.7 per ton.
    ''' </summary>
    Public Function DisplayPerTon(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal * 0.907F
        End If
    End Function

    Public Function RetrievePerTon(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 0.907F
        End If
    End Function

    ''' <summary>
    ''' 1000 kg per cubic metre displays as 62.4386, the pounds-per-cubic-foot figure.
    ''' </summary>
    Public Function DisplayKGPerCubicMeter(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal * 0.0624386F
        End If
    End Function

    Public Function RetrieveKGPerCubicMeter(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 0.0624386F
        End If
    End Function

    'Distance Conversions
    Public Function DisplayDistance(ByVal OrgVal As Single) As Single
        ' Metres to feet: 10 displays as 32.81.
        If Settings.Metric Then
            Return OrgVal
        Else
            Return 3.281F * OrgVal
        End If
    End Function

    Public Function RetrieveDistance(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 3.281F
        End If
    End Function

    'Small Depth Conversions
    Public Function DisplaySmDepth(ByVal OrgVal As Single) As Single
        ' Centimetres to inches: 10 displays as 3.94.
        If Settings.Metric Then
            Return OrgVal
        Else
            Return 0.394F * OrgVal
        End If
    End Function

    Public Function RetrieveSmDepth(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 0.394F
        End If
    End Function

    'Temperature Conversions
    Public Function DisplayTemp(ByVal OrgVal As Single) As Single
        ' Celsius to Fahrenheit: 20 displays as 68, and RetrieveTemp turns 68 back into 20. In VB
        ' the / operator always divides in floating point, so 5 / 9 is about 0.5556, not zero; the
        ' Double results are narrowed to Single on return.
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal * 1.8 + 32
        End If
    End Function

    Public Function RetrieveTemp(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return (OrgVal - 32) * (5 / 9)
        End If
    End Function

    'Wind Speed Conversions
    Public Function DisplayWindSpeed(ByVal OrgVal As Single) As Single
        ' Kilometres to miles per unit time: 10 displays as 6.214.
        If Settings.Metric Then
            Return OrgVal
        Else
            Return 0.6214F * OrgVal
        End If
    End Function

    Public Function RetrieveWindSpeed(ByVal OrgVal As Single) As Single
        If Settings.Metric Then
            Return OrgVal
        Else
            Return OrgVal / 0.6214F
        End If
    End Function

    'Energy Conversions
    Public Function DisplayEnergy(ByVal OrgVal As Single) As Single

        ' Energy depends on EnergyUnits, not Metric. Only the exact string Mcal leaves values
        ' unchanged; any other setting multiplies by 4.1868, so 2 Mcal displays as 8.3736.
        If Settings.EnergyUnits = "Mcal" Then
            Return OrgVal
        Else
            Return 4.1868 * OrgVal
        End If

    End Function

    Public Function RetrieveEnergy(ByVal OrgVal As Single) As Single

        If Settings.EnergyUnits = "Mcal" Then
            Return OrgVal
        Else
            Return (OrgVal / 4.1868)
        End If

    End Function

    ''' <summary>
    ''' Reads the separators once from the current culture. Under a culture with a comma decimal and
    ''' period grouping, 1234.5 in a two-place cell shows as 1.234,50. A culture change after
    ''' startup is not picked up.
    ''' </summary>
    Public Sub SetUpCellFormatting()
        Decimal0Cell.DecimalPlaces = 0
        Decimal1Cell.DecimalPlaces = 1
        Decimal2Cell.DecimalPlaces = 2
        Decimal3Cell.DecimalPlaces = 3
        Decimal4Cell.DecimalPlaces = 4
        Decimal5Cell.DecimalPlaces = 5

        Dim strDecimalSeperator As String
        Dim strSeperator As String

        strDecimalSeperator = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        strSeperator = CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator

        Decimal0Cell.DecimalSeparator = strDecimalSeperator
        Decimal1Cell.DecimalSeparator = strDecimalSeperator
        Decimal2Cell.DecimalSeparator = strDecimalSeperator
        Decimal3Cell.DecimalSeparator = strDecimalSeperator
        Decimal4Cell.DecimalSeparator = strDecimalSeperator
        Decimal5Cell.DecimalSeparator = strDecimalSeperator

        Decimal0Cell.Separator = strSeperator
        Decimal1Cell.Separator = strSeperator
        Decimal2Cell.Separator = strSeperator
        Decimal3Cell.Separator = strSeperator
        Decimal4Cell.Separator = strSeperator
        Decimal5Cell.Separator = strSeperator

    End Sub

#End Region

End Module
