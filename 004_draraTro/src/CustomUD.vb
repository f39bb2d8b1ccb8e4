''' <summary>
''' Up-down list of bar sizes used by the designers (BarraUD, DiametroEstriboUD, Rs1Zap_DUP, …).
''' The code fills Items with the bar names of Settings.DG and reads SelectedIndex, which is the
''' bar's row in Settings.DG; the designers set Minimum, Maximum and Value as on a numeric
''' up-down, and Value is the selected row.
''' </summary>
Public Class CustomUD
    Inherits DomainUpDown

    Public Property Minimum As Decimal
    Public Property Maximum As Decimal = 100

    Public Property Value As Decimal
        Get
            Return Math.Max(SelectedIndex, 0)
        End Get
        Set(value As Decimal)
            If value >= 0 And value < Items.Count Then SelectedIndex = CInt(value)
        End Set
    End Property
End Class
