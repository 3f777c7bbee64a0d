Public Interface ILegendItems
    ''' <summary>
    ''' Legend items are added one at a time and only cleared as a whole.
    ''' </summary>
    Sub AddLegendItem(ByVal rhs As clsLegendItem) 'Add method that accepts a legend item (contains picture and text)

    Sub ClearLegendItems() ' Clears out the drawing's legend items
End Interface
