''' <summary>
''' Abstract serializable base; subclasses implement PrintHeader to draw a page header onto Canvas.
''' </summary>
<Serializable()> _
Public MustInherit Class clsTypePrintedHeader

    Public MustOverride Sub PrintHeader(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal HeaderData As IControlLookUp, ByVal Canvas As IGraphicsObject)

End Class
