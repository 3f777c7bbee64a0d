Imports GP_UTILITIES
#If (INTERNALRELEASE = 1) Then
Imports GPTreeBuilder.Utilities
#End If
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Controls"
#End Region

#Region "Class level variables"
    '*****************************************************************************************************************************************
    '* Class level variables
    '*****************************************************************************************************************************************
    Private LastNodeWasElement As Boolean '//< True if the last element was of type XML_element     
    Private LastNodeWasEndElement As Boolean '//< True if the last element was of type XML_EndElement     

    Private CurrentTextItem As clsTextItem '//< Current text font, text and color.
#End Region

#End Region

End Class
