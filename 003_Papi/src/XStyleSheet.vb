' Applies the configured zone colours to an Xceed grid stylesheet: left-aligned column headers,
' grid text, background, line and selection colours, and a sunken 3D border.
Imports Xceed.Grid

Public Class XStyleSheet
    Inherits StyleSheet

    ''' <summary>
    ''' Colours are read when this is called, so a later change to the settings shows only after
    ''' calling it again.
    ''' </summary>
    Public Sub InitializeColors()
        ColumnManagerRow.HorizontalAlignment = Xceed.Grid.HorizontalAlignment.Left
        Grid.ForeColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.GridForeColor).Cl
        Grid.BackColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.GridBackColor).Cl
        Grid.GridLineColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.GridLineColor).Cl
        Grid.SelectionBackColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.GridSelectionBackColor).Cl
        Grid.SelectionForeColor = Papi.PapiClass.ZonesColor(ZonesColorEnum.GridSelectionForeColor).Cl
        Grid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D

    End Sub
End Class
